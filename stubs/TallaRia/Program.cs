// Stand-in program: replaces TallaRia.exe, the keypad base station's own test program that 基础设置's
// keypad test (btTestSUN) starts beside the program. It only reports the base station it would test.
using System;
using System.IO.Ports;
using System.Windows.Forms;

namespace TallaRia
{
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            string[] ports = SerialPort.GetPortNames();
            MessageBox.Show("TallaRia 基站测试程序（替身）\n\n将测试的基站：1 号基站，串口 " +
                (ports.Length > 0 ? string.Join(", ", ports) : "（无）") +
                "\n\n此处未连接基站，不进行测试。", "TallaRia");
        }
    }
}
