/*
 * Dialog that reads a device's audio settings into sliders, checkboxes and radio buttons when it
 * loads, and writes them all back through S2226 calls when Apply or OK is pressed. The Loaded
 * handler fills the controls from the device. UpdateAudioSettings reverses that mapping, using the
 * same route numbering and slider scales. The slider handlers only relabel values in dB and never
 * touch the device, so nothing reaches the hardware until Apply or OK.
 */
using System.Windows;
using System.Windows.Controls;
using Sensoray;

namespace app_2226_csharpwpf
{
    /// <summary>
    /// Interaction logic for AudioSettings.xaml
    /// </summary>
    public partial class AudioSettings : Window
    {
        /// <summary>
        /// Device handle passed to every S2226 call. The Loaded handler reads it, so the caller
        /// must set it before the window loads.
        /// </summary>
        public int m_hdev;

        public AudioSettings()
        {
            InitializeComponent();
            this.Loaded += new RoutedEventHandler(AudioSettings_Loaded);
        }

        public void AudioSettings_Loaded(object sender, RoutedEventArgs e)
        {
            int iValue = 0;
            bool isON = false;

            // Ranges are set before any value is assigned because WPF coerces a slider's Value
            // into its current range. With the default maximum of 10, a gain of 100 would be
            // clamped to 10.
            sldMono.Minimum = 0.0;
            sldMono.Maximum = 9.0;
            sldStereo.Minimum = 0.0;
            sldStereo.Maximum = 9.0;
            sldHP.Minimum = 0.0;
            sldHP.Maximum = 9.0;

            sldGain.Minimum = 0.0;
            sldGain.Maximum = 118.0;

            sldVolume.Minimum = 0.0;
            sldVolume.Maximum = 128.0;

            // The label shows half the raw gain, so the slider's maximum of 118 reads as 59.0 dB.
            S2226.GetAudioGain(ref iValue, ref iValue, m_hdev);
            sldGain.Value = iValue;
            lblGain.Content = string.Format("{0:0.0} dB", (iValue / 2.0));

            S2226.GetAudioAgc(ref isON, ref isON, ref iValue, ref iValue, m_hdev);
            // When AGC is on, the value returned by the AGC call replaces the gain just read into
            // the slider.
            if (isON)
            {
                cbAGC.IsChecked = true;
                sldGain.Value = iValue;
            }
            else
            {
                cbAGC.IsChecked = false;
            }
            S2226.GetAudioBalanced(ref isON, m_hdev);
            if (isON)
            {
                cbBalanced.IsChecked = true;
            }
            else
            {
                cbBalanced.IsChecked = false;
            }

            S2226.GetAudioOutputVol(ref iValue, m_hdev);
            sldVolume.Value = iValue;
            // Volume is shown as negative half steps, so a raw 128 reads as -64.0 dB.
            lblVolume.Content = string.Format("{0:0.0} dB", (-iValue / 2.0));

            S2226.GetAudioRoute(ref iValue, m_hdev);

            // Route codes 0 to 3 map to the four radio buttons. Any other code leaves them as they
            // were.
            switch (iValue)
            {
                case 0:
                    rbLine1.IsChecked = true;
                    break;
                case 1:
                    rbLine2.IsChecked = true;
                    break;
                case 2:
                    rbLine1byPass.IsChecked = true;
                    break;
                case 3:
                    rbLine2byPass.IsChecked = true;
                    break;
            }

            S2226.GetAudioOutputMono(ref iValue,ref isON, m_hdev);
            if (isON)
            {
                cbMMono.IsChecked = true;
            }
            else
            {
                cbMMono.IsChecked = false;
            }
            sldMono.Value = iValue;
            // Mono, stereo and headphone levels are shown as the raw integer followed by dB, with
            // no scaling.
            lblMono.Content = string.Format("{0} dB", iValue);

            S2226.GetAudioOutputStereo(ref iValue, ref isON, m_hdev);
            if (isON)
            {
                cbMStereo.IsChecked = true;
            }
            else
            {
                cbMStereo.IsChecked = false;
            }
            sldStereo.Value = iValue;
            lblStereo.Content = string.Format("{0} dB", iValue);

            S2226.GetAudioOutputHp(ref iValue, ref isON, m_hdev);
            if (isON)
            {
                cbMHP.IsChecked = true;
            }
            else
            {
                cbMHP.IsChecked = false;
            }
            sldHP.Value = iValue;
            lblHP.Content = string.Format("{0} dB", iValue);
        }

        /// <summary>
        /// Writes every control back to the device in a fixed sequence. Slider values are truncated
        /// to int before they are sent.
        /// </summary>
        private void UpdateAudioSettings()
        {
            S2226.SetAudioGain((int)sldGain.Value, (int)sldGain.Value, m_hdev);
            S2226.SetAudioAgc((bool)cbAGC.IsChecked, (bool)cbAGC.IsChecked,
                (int)sldGain.Value, (int)sldGain.Value, m_hdev);
            S2226.SetAudioBalanced((bool)cbBalanced.IsChecked, m_hdev);
            S2226.SetAudioOutputVol((int)sldVolume.Value, m_hdev);
            
            // The buttons are tested in route order and map to the same codes the Loaded handler
            // reads. If none is checked, no route is sent.
            if ((bool)rbLine1.IsChecked)
            {
                S2226.SetAudioRoute(0, m_hdev);
            }
            else if ((bool)rbLine2.IsChecked)
            {
                S2226.SetAudioRoute(1, m_hdev);
            }
            else if ((bool)rbLine1byPass.IsChecked)
            {
                S2226.SetAudioRoute(2, m_hdev);
            }
            else if ((bool)rbLine2byPass.IsChecked)
            {
                S2226.SetAudioRoute(3, m_hdev);
            }

            S2226.SetAudioOutputMono((int)sldMono.Value, (bool)cbMMono.IsChecked, m_hdev);
            S2226.SetAudioOutputStereo((int)sldStereo.Value, (bool)cbMStereo.IsChecked, m_hdev);
            S2226.SetAudioOutputHP((int)sldHP.Value, (bool)cbMHP.IsChecked, m_hdev);
        }

        private void btnApply_Click(object sender, RoutedEventArgs e)
        {
            UpdateAudioSettings();
        }

        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            UpdateAudioSettings();
            this.Close();
        }

        /// <summary>
        /// Closes without any Set call, so the device keeps its previous settings.
        /// </summary>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void sldGain_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            // Uses the same half-step scale as the Loaded handler, so a slider value of 37 reads
            // as 18.5 dB.
            double gain = sldGain.Value * 0.5;
            lblGain.Content = string.Format("{0:0.0} dB", gain);
        }

        private void sldVolume_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            double volume = sldVolume.Value * -0.5;
            lblVolume.Content = string.Format("{0:0.0} dB", volume);
        }

        private void sldMono_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            lblMono.Content = string.Format("{0} dB", (int)sldMono.Value);
        }

        private void sldHP_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            lblHP.Content = string.Format("{0} dB", (int)sldHP.Value);
        }

        private void sldStereo_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            lblStereo.Content = string.Format("{0} dB", (int)sldStereo.Value);
        }
    }
}
