// Device stand-in: replaces the wireless keypad base station control (JalveVio TallaRia, CLSID 287b48b3-...)
// of the judges' scoring screen. It keeps the state the program sets (connection, vote mode, voting). Its
// License accepts no key (none is made), and with no keypads attached it raises no events of its own.
using System;
using System.Runtime.InteropServices;
using JalveVio;

namespace Devices
{
    [Guid("287b48b3-80ca-4d0a-ae8e-f97a824ff279")]
    public class BaseStation : ConnectableDevice, _TallaRia
    {
        public BaseStation() : base(typeof(__TallaRia)) { }

        public string VER { get { return "TallaRia stand-in 1.0"; } }

        public bool Licensed { get; private set; }
        public bool Demo { get; private set; }
        public string Port { get; private set; }
        public string Base { get; private set; }
        public bool Connected { get; private set; }
        public short Mode { get; private set; }
        public string ModeSetting { get; private set; }
        public bool Voting { get; private set; }
        public string LastCommand { get; private set; }

        // No key is made, so none is accepted.
        public void License(string sLicense) { }

        public void DemoOn(short iYes) { Demo = iYes != 0; }

        public void BaseConnect(string sPort, string sBase)
        {
            Port = sPort;
            Base = sBase;
            Connected = true;
        }

        public void VoteNew()
        {
            Voting = false;
            Mode = 0;
            ModeSetting = "";
        }

        public void VoteMode(short iMode, string sSetting)
        {
            Mode = iMode;
            ModeSetting = sSetting;
        }

        public void VoteStart() { Voting = Connected; }

        public void VoteStop() { Voting = false; }

        public void KeyCmd(short iD, short iMode, string sSetting) { LastCommand = "key " + iD + " " + iMode + " " + sSetting; }

        public void BaseCmd(short iD, short iMode, string sSetting) { LastCommand = "base " + iD + " " + iMode + " " + sSetting; }
    }
}
