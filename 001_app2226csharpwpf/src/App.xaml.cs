/*
 * Starts the WPF application on an STA thread, with Window1.xaml as the startup window, then runs
 * its message loop.
 */
using System;
using System.Windows;


namespace app_2226_csharpwpf
{
  public class App : Application
  {
    [System.Diagnostics.DebuggerNonUserCode()]
    public void InitializeComponent()
    {
      this.StartupUri = new System.Uri("Window1.xaml", System.UriKind.Relative);
    }

    [System.Diagnostics.DebuggerNonUserCode()]
    [System.STAThreadAttribute()]
    public static void Main()
    {
      App app = new App();
      app.InitializeComponent();
      app.Run();
    }
  }
}
