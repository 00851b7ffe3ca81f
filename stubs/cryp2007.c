/* Stand-in for cryp2007.dll, the outside licence library that cannot be had here.
 * It holds only the functions the program calls, and it always refuses: every answer is 0.
 * Build: gcc -shared -fPIC -o stubs/libcryp2007.so stubs/cryp2007.c */

short Crypto(short re, short rn, short da, short us, short ne, short sc, const char *cf, const char *ci, short df) { return 0; }
short UsersUpdate(void) { return 0; }
short SetGlobals(short pn, const char *pw) { return 0; }
short SetTrialSettings(short td, short tr, short tm, short pn) { return 0; }
short SetModuleMask(short mm) { return 0; }
short LicenseCheck(short pn) { return 0; }
short IsLicensed(short pn) { return 0; }
short ResetControlFile(void) { return 0; }
short UsersCheck(void) { return 0; }
short CheckActivationCode(short pn) { return 0; }
short SetActivationCode(const char *ac) { return 0; }
short GetRuns(void) { return 0; }
short SetTransferCode(short pn) { return 0; }
