// Stand-in for the SaltLic licence control (SALTLICLib, an ActiveX control that issues activation
// codes). No licence server can be reached from here, so it always refuses: no code is generated
// and every program counts as unlicensed.
using System;
using System.Runtime.InteropServices;

namespace Stubs
{
    [Guid("0093E5D7-2D11-11D4-834D-00AA00A19667")]
    public class SaltLic : SALTLICLib.SaltLic
    {
        public bool GenerateLicense(string AppName, string Title, string Prompt) { return false; }

        public SALTLICLib.LIC_STATE IsLicensed(string AppName, short DemoDays) { return SALTLICLib.LIC_STATE.SALTLIC_UNLICENSED; }

        public string Hash(string strInput, short bytMaxLength) { throw new NotSupportedException(); }

        public int GetSerialNumber(string strDrive) { throw new NotSupportedException(); }

        public void AboutBox() { throw new NotSupportedException(); }
    }
}
