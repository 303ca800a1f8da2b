/* Stand-in for Windows' kernel32 RegisterApplicationRestart, which Mono reaches through the
   dllmap in PrimoPDF.exe.config. There is no restart manager here: it records the command line
   the program asks to be restarted with (on stderr) and reports success (S_OK). */
#include <stdio.h>

unsigned int RegisterApplicationRestart(const char *commandLine, int flags)
{
    fprintf(stderr, "RegisterApplicationRestart(\"%s\", %d)\n", commandLine ? commandLine : "", flags);
    return 0;
}
