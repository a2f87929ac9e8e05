/*
 * Stand-in for the board's native library "mid2226_x64.dll" (a capture and encoding board, a
 * device that is not here). Built as libmid2226_x64.so, which Mono loads for that name. It exports
 * the entry points that 003's BoardNative declarations and the Sensoray binding call, with their
 * layouts, and does from its inputs what the programs ask of a board: it keeps each setting per
 * board, writes and reads synthetic MPEG transport streams (188-byte packets) at the set bitrate
 * from a worker thread, hands stream blocks and UYVY colour-bar frames to the callbacks, writes
 * colour-bar snapshots with the applied overlays, and generates an audio meter signal. Preview
 * windows draw nothing (no renderer), and no window messages are posted. The socket helpers are
 * real UDP sockets.
 * How many boards are attached is set by the environment variable MID2226_BOARDS (1 when unset).
 */
#include <arpa/inet.h>
#include <math.h>
#include <netinet/in.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <time.h>
#include <unistd.h>

#define MAX_BOARDS 32
#define MAX_OVERLAYS 16
#define TS_PACKET 188
#define BLOCK_PACKETS 7
#define TICK_MS 20
#define METER_FLOOR 416 /* meter readings are in 1/8 dB below full scale */

typedef int (*data_callback)(unsigned char *data, int size, int devid);

typedef struct { uint32_t serial_number; uint8_t month, day, year; } SN2226;
typedef struct { int boardNum; SN2226 serialNumber; } S2226_DEVICE_INFO;
typedef struct { int iFileSize; char szFilePath[260]; int bIsRecording; int bIsRunning; } MID2226STATUS;
typedef struct { char text[256]; char fontfile[256]; int fontsize, txtcolor, backcolor; char reserved[10]; } OVERLAY_TEXT_T;
typedef struct { unsigned char *f0; int size0; unsigned char *f1; int size1; } IMAGE_RAW_T;

typedef struct {
    int used, x, y;
    int is_text;
    OVERLAY_TEXT_T text;
    char image[260];
} overlay_t;

typedef struct {
    int open;
    /* settings */
    int input, vidsys, reduced, bitrate, levels[4], output, preview_type, raw_size, merge;
    int gain[2], agc_on[2], agc_gain[2], balanced, out_vol, route;
    int mono_gain, mono_mute, hp_gain, hp_mute, stereo_gain, stereo_mute;
    int mux_mpeg_in, mux_line_out, mux_sdi_out;
    int mtr_hold_time, mtr_release, mtr_test, mtr_chn;
    double mtr_peak[2], mtr_peak_at[2];
    void *notify_wnd;
    unsigned notify_msg;
    overlay_t pending[MAX_OVERLAYS], applied[MAX_OVERLAYS];
    /* streams */
    pthread_mutex_t lock;
    pthread_t worker;
    int worker_on;
    volatile int stop;
    int recording, decoding, decode_mem, decode_done, streaming, raw_on;
    FILE *rec, *dec;
    char rec_path[260];
    long long rec_bytes;
    unsigned char *queue;
    size_t queue_len, queue_cap;
    data_callback cb, raw_cb;
    unsigned continuity;
    int delivered, received, dropped;
    unsigned char *field[2];
} board_t;

static board_t boards[MAX_BOARDS];
static pthread_once_t init_once = PTHREAD_ONCE_INIT;

static void init_boards(void)
{
    for (int i = 0; i < MAX_BOARDS; i++)
        pthread_mutex_init(&boards[i].lock, NULL);
}

static int board_count(void)
{
    const char *s = getenv("MID2226_BOARDS");
    int n = s ? atoi(s) : 1;
    return n < 0 ? 0 : n > MAX_BOARDS ? MAX_BOARDS : n;
}

static board_t *board(int devid)
{
    if (devid < 0 || devid >= MAX_BOARDS || !boards[devid].open)
        return NULL;
    return &boards[devid];
}

#define BOARD(b, devid) board_t *b = board(devid); if (!b) return -1

static double now_s(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

/* ---- frames ---- */

/* 75% colour bars: white, yellow, cyan, green, magenta, red, blue, black */
static const unsigned char bars_rgb[8][3] = {
    {191, 191, 191}, {191, 191, 0}, {0, 191, 191}, {0, 191, 0},
    {191, 0, 191}, {191, 0, 0}, {0, 0, 191}, {0, 0, 0}};

static void bar_yuv(int bar, int *y, int *u, int *v)
{
    double r = bars_rgb[bar][0], g = bars_rgb[bar][1], b = bars_rgb[bar][2];
    *y = (int)lround(16 + (65.481 * r + 128.553 * g + 24.966 * b) / 255);
    *u = (int)lround(128 + (-37.797 * r - 74.203 * g + 112.0 * b) / 255);
    *v = (int)lround(128 + (112.0 * r - 93.786 * g - 18.214 * b) / 255);
}

static void input_size(board_t *b, int *w, int *h)
{
    switch (b->input) {
    case 5: case 8: case 12: case 15: *w = 1280; *h = 720; break;             /* 720p */
    case 6: case 9: case 10: case 11: case 13: case 14: *w = 1920; *h = 1080; break; /* 1080 */
    default: *w = 720; *h = b->vidsys == 1 ? 576 : 480; break;                 /* SD */
    }
}

static void raw_size(board_t *b, int *w, int *h)
{
    static const int sizes[3][2] = {{640, 480}, {1280, 720}, {1920, 1080}};
    int s = b->raw_size >= 0 && b->raw_size < 3 ? b->raw_size : 0;
    *w = sizes[s][0];
    *h = sizes[s][1];
}

/* UYVY colour bars, w*h*2 bytes */
static void make_uyvy(unsigned char *out, int w, int h)
{
    for (int x = 0; x < w; x += 2) {
        int y, u, v;
        bar_yuv(x * 8 / w, &y, &u, &v);
        for (int row = 0; row < h; row++) {
            unsigned char *p = out + ((size_t)row * w + x) * 2;
            p[0] = u; p[1] = y; p[2] = v; p[3] = y;
        }
    }
}

static void fill_rect(unsigned char *rgb, int w, int h, int x0, int y0, int rw, int rh, int color)
{
    for (int y = y0 < 0 ? 0 : y0; y < y0 + rh && y < h; y++)
        for (int x = x0 < 0 ? 0 : x0; x < x0 + rw && x < w; x++) {
            unsigned char *p = rgb + ((size_t)y * w + x) * 3;
            p[0] = (color >> 16) & 0xFF; p[1] = (color >> 8) & 0xFF; p[2] = color & 0xFF;
        }
}

/* a 24-bit uncompressed .bmp file drawn at x, y; other files are left out */
static void draw_image(unsigned char *rgb, int w, int h, int x0, int y0, const char *file)
{
    unsigned char hdr[54];
    FILE *f = fopen(file, "rb");
    if (!f)
        return;
    if (fread(hdr, 1, 54, f) == 54 && hdr[0] == 'B' && hdr[1] == 'M' && hdr[28] == 24) {
        int32_t off, iw, ih;
        memcpy(&off, hdr + 10, 4); memcpy(&iw, hdr + 18, 4); memcpy(&ih, hdr + 22, 4);
        int stride = (iw * 3 + 3) & ~3, up = ih > 0;
        if (ih < 0) ih = -ih;
        unsigned char *row = malloc(stride);
        for (int r = 0; row && r < ih && fseek(f, off + (long)r * stride, SEEK_SET) == 0 &&
                        fread(row, 1, stride, f) == (size_t)stride; r++) {
            int y = y0 + (up ? ih - 1 - r : r);
            for (int c = 0; c < iw && y >= 0 && y < h; c++)
                if (x0 + c >= 0 && x0 + c < w)
                    fill_rect(rgb, w, h, x0 + c, y, 1, 1, row[c * 3 + 2] << 16 | row[c * 3 + 1] << 8 | row[c * 3]);
        }
        free(row);
    }
    fclose(f);
}

/* the current picture: colour bars at the input's size, at the levels, with the applied overlays */
static unsigned char *make_rgb(board_t *b, int *w, int *h)
{
    input_size(b, w, h);
    unsigned char *rgb = malloc((size_t)*w * *h * 3);
    if (!rgb)
        return NULL;
    for (int x = 0; x < *w; x++)
        fill_rect(rgb, *w, *h, x, 0, 1, *h, bars_rgb[x * 8 / *w][0] << 16 | bars_rgb[x * 8 / *w][1] << 8 | bars_rgb[x * 8 / *w][2]);
    /* contrast (68 is unity) and brightness (128 is no change) */
    for (size_t i = 0; i < (size_t)*w * *h * 3; i++) {
        int v = rgb[i] * b->levels[0] / 68 + b->levels[1] - 128;
        rgb[i] = v < 0 ? 0 : v > 255 ? 255 : v;
    }
    for (int i = 0; i < MAX_OVERLAYS; i++) {
        overlay_t *o = &b->applied[i];
        if (!o->used)
            continue;
        if (!o->is_text) {
            draw_image(rgb, *w, *h, o->x, o->y, o->image);
            continue;
        }
        /* text: a box of the back colour (0 is transparent) with a block per character */
        int size = o->text.fontsize > 0 ? o->text.fontsize : 16, len = (int)strlen(o->text.text);
        if (o->text.backcolor != 0)
            fill_rect(rgb, *w, *h, o->x, o->y, len * size / 2, size, o->text.backcolor);
        for (int c = 0; c < len; c++)
            if (o->text.text[c] != ' ')
                fill_rect(rgb, *w, *h, o->x + c * size / 2 + 1, o->y + size / 6, size / 2 - 2, size * 2 / 3, o->text.txtcolor);
    }
    return rgb;
}

/* a .bmp (bottom-up B, G, R rows) or, with ppm, a binary .ppm of an R, G, B picture */
static unsigned char *encode_image(const unsigned char *rgb, int w, int h, int ppm, size_t *len)
{
    int stride = ppm ? w * 3 : (w * 3 + 3) & ~3;
    char head[64];
    int hl = ppm ? snprintf(head, sizeof head, "P6\n%d %d\n255\n", w, h) : 54;
    *len = hl + (size_t)stride * h;
    unsigned char *out = calloc(1, *len);
    if (!out)
        return NULL;
    if (ppm) {
        memcpy(out, head, hl);
        memcpy(out + hl, rgb, (size_t)stride * h);
        return out;
    }
    int32_t v[13] = {(int32_t)*len, 0, 54, 40, w, h, 1 | 24 << 16, 0, stride * h, 2835, 2835, 0, 0};
    out[0] = 'B'; out[1] = 'M';
    memcpy(out + 2, v, sizeof v);
    for (int y = 0; y < h; y++)
        for (int x = 0; x < w; x++) {
            const unsigned char *p = rgb + ((size_t)y * w + x) * 3;
            unsigned char *q = out + 54 + (size_t)(h - 1 - y) * stride + x * 3;
            q[0] = p[2]; q[1] = p[1]; q[2] = p[0];
        }
    return out;
}

/* ---- streams ---- */

static void make_packets(board_t *b, unsigned char *buf, int packets)
{
    for (int i = 0; i < packets; i++) {
        unsigned char *p = buf + i * TS_PACKET;
        p[0] = 0x47;
        p[1] = 0x01; /* PID 0x100 */
        p[2] = 0x00;
        p[3] = 0x10 | (b->continuity & 0x0F);
        for (int j = 4; j < TS_PACKET; j++)
            p[j] = (unsigned char)(b->continuity + j);
        b->continuity++;
    }
}

static void *worker(void *arg)
{
    board_t *b = arg;
    int devid = (int)(b - boards);
    double credit = 0;
    long tick = 0;
    struct timespec next;
    clock_gettime(CLOCK_MONOTONIC, &next);
    while (!b->stop) {
        next.tv_nsec += TICK_MS * 1000000L;
        if (next.tv_nsec >= 1000000000L) { next.tv_nsec -= 1000000000L; next.tv_sec++; }
        clock_nanosleep(CLOCK_MONOTONIC, TIMER_ABSTIME, &next, NULL);
        if (b->stop)
            break;
        /* the bytes one tick carries at the bitrate (kbit/s), in whole packets */
        credit += b->bitrate * 1000.0 / 8 * TICK_MS / 1000;
        int packets = (int)(credit / TS_PACKET);
        credit -= packets * TS_PACKET;

        if ((b->recording || b->streaming) && packets > 0) {
            unsigned char *buf = malloc((size_t)packets * TS_PACKET);
            if (buf) {
                make_packets(b, buf, packets);
                if (b->recording && b->rec) {
                    fwrite(buf, TS_PACKET, packets, b->rec);
                    fflush(b->rec);
                    b->rec_bytes += (long long)packets * TS_PACKET;
                }
                for (int i = 0; b->streaming && b->cb && i < packets; i += BLOCK_PACKETS) {
                    int n = packets - i < BLOCK_PACKETS ? packets - i : BLOCK_PACKETS;
                    b->cb(buf + i * TS_PACKET, n * TS_PACKET, devid);
                    b->delivered++;
                }
                free(buf);
            }
        }
        if (b->decoding && packets > 0) {
            size_t want = (size_t)packets * TS_PACKET, got;
            if (b->dec) {
                unsigned char *buf = malloc(want);
                got = buf ? fread(buf, 1, want, b->dec) : 0;
                free(buf);
                b->received += (int)((got + TS_PACKET - 1) / TS_PACKET);
                if (got < want) {
                    fclose(b->dec);
                    b->dec = NULL;
                    b->decoding = 0;
                    b->decode_done = 1;
                }
            } else {
                pthread_mutex_lock(&b->lock);
                got = want < b->queue_len ? want : b->queue_len;
                memmove(b->queue, b->queue + got, b->queue_len - got);
                b->queue_len -= got;
                pthread_mutex_unlock(&b->lock);
            }
        }
        if (b->raw_on && b->raw_cb && tick % 3 == 0) {
            int w, h;
            raw_size(b, &w, &h);
            unsigned char *frame = malloc((size_t)w * h * 2);
            if (frame) {
                make_uyvy(frame, w, h);
                b->raw_cb(frame, w * h * 2, devid);
                free(frame);
            }
        }
        tick++;
    }
    return NULL;
}

static int busy(board_t *b)
{
    return b->recording || b->decoding || b->decode_mem || b->streaming;
}

static void start_worker(board_t *b)
{
    if (b->worker_on)
        return;
    b->stop = 0;
    b->worker_on = pthread_create(&b->worker, NULL, worker, b) == 0;
}

static int start_record(board_t *b, const char *filename)
{
    if (busy(b))
        return -1;
    FILE *f = fopen(filename, "wb");
    if (!f)
        return -2;
    b->rec = f;
    snprintf(b->rec_path, sizeof b->rec_path, "%s", filename);
    b->rec_bytes = 0;
    b->recording = 1;
    start_worker(b);
    return 0;
}

int S2226_StopStream(int devid)
{
    BOARD(b, devid);
    b->stop = 1;
    if (b->worker_on)
        pthread_join(b->worker, NULL);
    b->worker_on = 0;
    if (b->rec)
        fclose(b->rec);
    if (b->dec)
        fclose(b->dec);
    b->rec = b->dec = NULL;
    b->recording = b->decoding = b->decode_mem = b->streaming = b->raw_on = 0;
    pthread_mutex_lock(&b->lock);
    b->queue_len = 0;
    pthread_mutex_unlock(&b->lock);
    return 0;
}

/* ---- boards ---- */

static SN2226 serial_of(int n)
{
    SN2226 sn = {22260001u + (uint32_t)n, 12, 1, 26};
    return sn;
}

int S2226_Enumerate(int *pCount, S2226_DEVICE_INFO *devinfo)
{
    if (!pCount)
        return -1;
    int room = *pCount, n = board_count();
    for (int i = 0; i < n && i < room; i++) {
        devinfo[i].boardNum = i;
        devinfo[i].serialNumber = serial_of(i);
    }
    *pCount = n;
    return 0;
}

int S2226_OpenBoard(int n)
{
    pthread_once(&init_once, init_boards);
    if (n < 0 || n >= board_count())
        return -1;
    board_t *b = &boards[n];
    if (!b->open) {
        pthread_mutex_t lock = b->lock;
        memset(b, 0, sizeof *b);
        b->lock = lock;
        b->input = 4; b->vidsys = 2; b->bitrate = 2500;
        b->levels[0] = 68; b->levels[1] = 128; b->levels[2] = 64;
        b->open = 1;
    }
    return n;
}

int S2226_CloseBoard(int devid)
{
    BOARD(b, devid);
    S2226_StopStream(devid);
    free(b->queue);
    free(b->field[0]);
    free(b->field[1]);
    b->queue = b->field[0] = b->field[1] = NULL;
    b->queue_cap = 0;
    b->open = 0;
    return 0;
}

int S2226_GetStatus(MID2226STATUS *status, int devid)
{
    BOARD(b, devid);
    memset(status, 0, sizeof *status);
    status->iFileSize = (int)(b->rec_bytes / (1024 * 1024));
    snprintf(status->szFilePath, sizeof status->szFilePath, "%s", b->rec_path);
    status->bIsRecording = b->recording;
    status->bIsRunning = b->decoding || b->decode_mem || b->streaming;
    return 0;
}

#define SETTER(name, field) int name(int value, int devid) { BOARD(b, devid); b->field = value; return 0; }
#define GETTER(name, field) int name(int *value, int devid) { BOARD(b, devid); *value = b->field; return 0; }

int S2226_SetInput(int input, int bUpdateNow, int devid)
{
    (void)bUpdateNow;
    BOARD(b, devid);
    if (input < 0 || input > 15)
        return -1;
    b->input = input;
    return 0;
}
SETTER(S2226_SetVidSys, vidsys)
SETTER(S2226_SetReducedClock, reduced)
SETTER(S2226_SetOutput, output)
SETTER(S2226_SetPreviewType, preview_type)
SETTER(S2226_SetRawPreviewSize, raw_size)
SETTER(S2226_SetAudioBalanced, balanced)
GETTER(S2226_GetAudioBalanced, balanced)
SETTER(S2226_SetAudioOutputVol, out_vol)
GETTER(S2226_GetAudioOutputVol, out_vol)
SETTER(S2226_SetAudioRoute, route)
GETTER(S2226_GetAudioRoute, route)
SETTER(S2226_SetAudioMuxMpegIn, mux_mpeg_in)
SETTER(S2226_SetAudioMuxLineOut, mux_line_out)
SETTER(S2226_SetAudioMuxSdiOut, mux_sdi_out)
SETTER(S2226_SetAudioMtrHoldTime, mtr_hold_time)
SETTER(_S2226_SetAudioMtrHoldRelease, mtr_release)
SETTER(S2226_SetAudioMtrTest, mtr_test)
SETTER(S2226_SetAudioMtrChnSel, mtr_chn)

int S2226_SetBitrate(int bitrate, int devid)
{
    BOARD(b, devid);
    if (bitrate <= 0)
        return -1;
    b->bitrate = bitrate;
    return 0;
}

/* param is one of the level bits: contrast 1, brightness 2, saturation 4, hue 8 */
int S2226_SetLevels(int param, int value, int devid)
{
    BOARD(b, devid);
    for (int i = 0; i < 4; i++)
        if (param == 1 << i) {
            b->levels[i] = value;
            return 0;
        }
    return -1;
}

int S2226_SetMergeMethod(int merge, int unused_zero, int devid)
{
    (void)unused_zero;
    BOARD(b, devid);
    b->merge = merge;
    return 0;
}

int S2226_SetAudioGain(int gainL, int gainR, int devid)
{
    BOARD(b, devid);
    b->gain[0] = gainL; b->gain[1] = gainR;
    return 0;
}

int S2226_GetAudioGain(int *gainL, int *gainR, int devid)
{
    BOARD(b, devid);
    *gainL = b->gain[0]; *gainR = b->gain[1];
    return 0;
}

int S2226_SetAudioAgc(int bOnL, int bOnR, int gainL, int gainR, int devid)
{
    BOARD(b, devid);
    b->agc_on[0] = bOnL; b->agc_on[1] = bOnR; b->agc_gain[0] = gainL; b->agc_gain[1] = gainR;
    return 0;
}

int S2226_GetAudioAgc(int *bOnL, int *bOnR, int *gainL, int *gainR, int devid)
{
    BOARD(b, devid);
    *bOnL = b->agc_on[0]; *bOnR = b->agc_on[1]; *gainL = b->agc_gain[0]; *gainR = b->agc_gain[1];
    return 0;
}

#define OUTPUT(set, get, g, m)                                                          \
    int set(int extra_gain, int bMute, int devid) { BOARD(b, devid); b->g = extra_gain; b->m = bMute; return 0; } \
    int get(int *extra_gain, int *bMute, int devid) { BOARD(b, devid); *extra_gain = b->g; *bMute = b->m; return 0; }
OUTPUT(S2226_SetAudioOutputMono, S2226_GetAudioOutputMono, mono_gain, mono_mute)
OUTPUT(S2226_SetAudioOutputHp, S2226_GetAudioOutputHp, hp_gain, hp_mute)
OUTPUT(S2226_SetAudioOutputStereo, S2226_GetAudioOutputStereo, stereo_gain, stereo_mute)

int S2226_SetNotify(void *hNotifyApp, unsigned mMessage, int devid)
{
    BOARD(b, devid);
    b->notify_wnd = hNotifyApp; b->notify_msg = mMessage;
    return 0;
}

int S2226_TestDeviceRemoval(int devid) { BOARD(b, devid); return 0; }

int S2226_TestDecodeDone(int devid)
{
    BOARD(b, devid);
    return b->decode_done;
}

int S2226_GetErrorRegisters(int num, unsigned short *reg, int devid)
{
    BOARD(b, devid);
    memset(reg, 0, sizeof *reg * (num > 0 ? num : 0));
    return 0;
}

int S2226_Repaint(void *hdc, int devid) { (void)hdc; BOARD(b, devid); return 0; }

int S2226_GetFirmwareVersions(uint32_t *fpga, uint32_t *usb, uint32_t *cpu, uint32_t *boardid, int devid)
{
    BOARD(b, devid);
    *fpga = 0x2D; *usb = 0x21; *cpu = 0x12; *boardid = 0x2226;
    return 0;
}

int S2226_GetSDKVersions(uint32_t num, uint32_t *vers, int devid)
{
    BOARD(b, devid);
    for (uint32_t i = 0; i < num && i < 3; i++)
        vers[i] = 0x01000000u | (i + 1); /* 1.0.0.1 driver, 1.0.0.2 proxy, 1.0.0.3 library */
    return 0;
}

int S2226_GetSN(SN2226 *sn, int devid)
{
    BOARD(b, devid);
    *sn = serial_of(devid);
    return 0;
}

int S2226_GetDebugStats(int *s1, int *s2, int *s3, int *s4, int devid)
{
    BOARD(b, devid);
    pthread_mutex_lock(&b->lock);
    *s1 = b->delivered;
    *s2 = b->received;
    *s3 = b->dropped;
    *s4 = (int)(b->queue_len / TS_PACKET);
    pthread_mutex_unlock(&b->lock);
    return 0;
}

/* ---- record, playback, callbacks, preview ---- */

int S2226_StartRecord(const char *filename, int devid)
{
    BOARD(b, devid);
    return start_record(b, filename);
}

int S2226_StartPreview(void *hwnd, int devid)
{
    (void)hwnd;
    BOARD(b, devid);
    if (b->preview_type == 1 && b->raw_cb) {
        b->raw_on = 1;
        start_worker(b);
    }
    return 0;
}

int S2226_StartPreviewAndRecord(void *hwnd, const char *filename, int devid)
{
    BOARD(b, devid);
    int r = start_record(b, filename);
    return r == 0 ? S2226_StartPreview(hwnd, devid) : r;
}

int S2226_StartDecode(const char *filename, int dt, int devid)
{
    (void)dt;
    BOARD(b, devid);
    if (busy(b))
        return -1;
    FILE *f = fopen(filename, "rb");
    if (!f)
        return -2;
    b->dec = f;
    b->decoding = 1;
    b->decode_done = 0;
    start_worker(b);
    return 0;
}

int S2226_StartDecodeMem(int dt, int devid)
{
    (void)dt;
    BOARD(b, devid);
    if (busy(b))
        return -1;
    b->decode_mem = b->decoding = 1;
    b->decode_done = 0;
    start_worker(b);
    return 0;
}

int S2226_SendData(const unsigned char *data, int len, int devid)
{
    BOARD(b, devid);
    int blocks = (len + TS_PACKET - 1) / TS_PACKET, r = 0;
    pthread_mutex_lock(&b->lock);
    if (!b->decode_mem || len < 0) {
        b->dropped += blocks;
        r = -1;
    } else {
        if (b->queue_len + len > b->queue_cap) {
            size_t cap = (b->queue_len + len) * 2;
            unsigned char *q = realloc(b->queue, cap);
            if (q) { b->queue = q; b->queue_cap = cap; }
        }
        if (b->queue_len + len <= b->queue_cap) {
            memcpy(b->queue + b->queue_len, data, len);
            b->queue_len += len;
            b->received += blocks;
        } else {
            b->dropped += blocks;
            r = -1;
        }
    }
    pthread_mutex_unlock(&b->lock);
    return r;
}

int S2226_RegisterCallback(data_callback cb, int devid) { BOARD(b, devid); b->cb = cb; return 0; }
int S2226_RegisterCallbackRaw(data_callback cb, int devid) { BOARD(b, devid); b->raw_cb = cb; return 0; }

int S2226_StartCallback(int devid)
{
    BOARD(b, devid);
    if (!b->cb || busy(b))
        return -1;
    b->streaming = 1;
    start_worker(b);
    return 0;
}

int S2226_StartCallbackRaw(int devid)
{
    BOARD(b, devid);
    if (!b->raw_cb)
        return -1;
    b->raw_on = 1;
    start_worker(b);
    return 0;
}

/* ---- snapshots ---- */

int S2226_SnapshotToFile(const char *filename, int filetype, int freezetime, int wait, int qual, int unused_zero, int devid)
{
    (void)freezetime; (void)wait; (void)qual; (void)unused_zero;
    BOARD(b, devid);
    if (!(filetype & (2 | 4)))
        return -1; /* JPEG alone: no encoder here */
    int w, h, r = -1;
    size_t len;
    unsigned char *rgb = make_rgb(b, &w, &h);
    unsigned char *img = rgb ? encode_image(rgb, w, h, !(filetype & 2), &len) : NULL;
    FILE *f = img ? fopen(filename, "wb") : NULL;
    if (f) {
        r = fwrite(img, 1, len, f) == len ? 0 : -1;
        fclose(f);
    }
    free(img);
    free(rgb);
    return r;
}

/* fills image with a .bmp of the current picture, never past size, and the raw planes with the
 * two fields of a UYVY frame of the raw preview size; returns the bytes written to image */
int S2226_SnapshotRaw(unsigned char *image, int size, IMAGE_RAW_T *raw, int freezetime, int wait, int devid)
{
    (void)freezetime; (void)wait;
    BOARD(b, devid);
    int w, h, n = 0;
    size_t len;
    unsigned char *rgb = make_rgb(b, &w, &h);
    unsigned char *img = rgb ? encode_image(rgb, w, h, 0, &len) : NULL;
    if (img && image && size > 0) {
        n = len < (size_t)size ? (int)len : size;
        memcpy(image, img, n);
    }
    free(img);
    free(rgb);
    if (raw) {
        raw_size(b, &w, &h);
        int field = w * (h / 2) * 2;
        unsigned char *frame = malloc((size_t)w * h * 2);
        for (int i = 0; i < 2 && frame; i++) {
            unsigned char *p = realloc(b->field[i], field);
            if (!p)
                break;
            b->field[i] = p;
            make_uyvy(frame, w, h);
            for (int row = 0; row < h / 2; row++)
                memcpy(p + (size_t)row * w * 2, frame + (size_t)(row * 2 + i) * w * 2, (size_t)w * 2);
        }
        free(frame);
        raw->f0 = b->field[0]; raw->size0 = b->field[0] ? field : 0;
        raw->f1 = b->field[1]; raw->size1 = b->field[1] ? field : 0;
    }
    return n;
}

/* ---- overlays ---- */

static overlay_t *overlay_at(board_t *b, int idx, int x, int y)
{
    if (idx < 0 || idx >= MAX_OVERLAYS)
        return NULL;
    overlay_t *o = &b->pending[idx];
    memset(o, 0, sizeof *o);
    o->used = 1; o->x = x; o->y = y;
    return o;
}

int S2226_OverlayTextIdx(int AtIndex, int m_iX, int m_iY, const OVERLAY_TEXT_T *overlay, int regionmask, int devid)
{
    (void)regionmask;
    BOARD(b, devid);
    overlay_t *o = overlay_at(b, AtIndex, m_iX, m_iY);
    if (!o)
        return -1;
    o->is_text = 1;
    o->text = *overlay;
    o->text.text[sizeof o->text.text - 1] = 0;
    return 0;
}

int S2226_OverlayImageIdx(int AtIndex, int m_iX, int m_iY, const char *imageFile, int regionmask, int devid)
{
    (void)regionmask;
    BOARD(b, devid);
    overlay_t *o = overlay_at(b, AtIndex, m_iX, m_iY);
    if (!o)
        return -1;
    snprintf(o->image, sizeof o->image, "%s", imageFile);
    return 0;
}

int S2226_OverlayDel(int AtIndex, int devid)
{
    BOARD(b, devid);
    if (AtIndex < 0 || AtIndex >= MAX_OVERLAYS)
        return -1;
    b->pending[AtIndex].used = 0;
    return 0;
}

int S2226_UpdateOverlay(int devid)
{
    BOARD(b, devid);
    memcpy(b->applied, b->pending, sizeof b->applied);
    return 0;
}

/* ---- audio meter ---- */

/* the generated signal in 1/8 dB below full scale: a tone that swells by 6 dB each way over two
 * seconds (lower for each later channel), or the test level */
static int meter_db(board_t *b, int ch, double t)
{
    switch (b->mtr_test) {
    case 1: return METER_FLOOR;
    case 2: return 0;
    case 3: return 6 * 8;
    default: return (int)lround((12 + 6 * b->mtr_chn + 6 * sin(M_PI * t + ch * M_PI / 2)) * 8);
    }
}

int S2226_GetAudioMtrLevel(int *audl, int *audr, int devid)
{
    BOARD(b, devid);
    double t = now_s();
    int *out[2] = {audl, audr};
    for (int ch = 0; ch < 2; ch++) {
        int db = meter_db(b, ch, t);
        *out[ch] = db >= METER_FLOOR ? 0 : (int)lround(0x7FFFFF * pow(10, -db / 8.0 / 20));
    }
    return 0;
}

int S2226_GetAudioMtr_dB(int *db_l, int *db_r, int devid)
{
    BOARD(b, devid);
    double t = now_s();
    *db_l = meter_db(b, 0, t);
    *db_r = meter_db(b, 1, t);
    return 0;
}

/* the held peak: kept for the hold time (index 0 none, 1 to 6 seconds, 7 never) unless released */
int S2226_GetAudioMtrHold(int *hld_l, int *hld_r, int *clip_l, int *clip_r, int devid)
{
    BOARD(b, devid);
    double t = now_s();
    int *out[2] = {hld_l, hld_r};
    for (int ch = 0; ch < 2; ch++) {
        int db = meter_db(b, ch, t);
        int expired = b->mtr_hold_time < 7 && t - b->mtr_peak_at[ch] > b->mtr_hold_time;
        if (b->mtr_peak_at[ch] == 0 || b->mtr_release || expired || db <= b->mtr_peak[ch]) {
            b->mtr_peak[ch] = db;
            b->mtr_peak_at[ch] = t;
        }
        *out[ch] = (int)b->mtr_peak[ch];
    }
    *clip_l = *clip_r = b->mtr_test == 2;
    return 0;
}

/* ---- UDP socket helpers ---- */

int vb_helper_WSAStartup(void) { return 0; }
int vb_helper_WSACleanup(void) { return 0; }

/* ip holds the four bytes of the dotted address in memory order; port is in host order */
static int open_socket(int ip, int port, int *s, struct sockaddr_in **addr, int bind_it)
{
    struct sockaddr_in *a = calloc(1, sizeof *a);
    int fd = socket(AF_INET, SOCK_DGRAM, 0);
    if (!a || fd < 0) {
        free(a);
        if (fd >= 0) close(fd);
        return -1;
    }
    a->sin_family = AF_INET;
    a->sin_port = htons((uint16_t)port);
    memcpy(&a->sin_addr.s_addr, &ip, 4);
    if (bind_it) {
        struct sockaddr_in any = *a;
        int on = 1;
        any.sin_addr.s_addr = htonl(INADDR_ANY);
        setsockopt(fd, SOL_SOCKET, SO_REUSEADDR, &on, sizeof on);
        if (bind(fd, (struct sockaddr *)&any, sizeof any) < 0) {
            close(fd);
            free(a);
            return -1;
        }
    }
    *s = fd;
    *addr = a;
    return 0;
}

int vb_helper_init_socket_send(int ip, int port, int *s, struct sockaddr_in **addr) { return open_socket(ip, port, s, addr, 0); }
int vb_helper_init_socket_recv(int ip, int port, int *s, struct sockaddr_in **addr) { return open_socket(ip, port, s, addr, 1); }

int vb_helper_sendto(int s, const unsigned char *data, int len, int flags, struct sockaddr_in *addr)
{
    return (int)sendto(s, data, len, flags, (struct sockaddr *)addr, sizeof *addr);
}

int vb_helper_recv(int s, unsigned char *data, int len, int flags)
{
    return (int)recv(s, data, len, flags);
}

/* shutdown first, so that a recv blocked in another thread returns */
int vb_helper_closesocket(int s, struct sockaddr_in *addr)
{
    shutdown(s, SHUT_RDWR);
    int r = close(s);
    free(addr);
    return r;
}
