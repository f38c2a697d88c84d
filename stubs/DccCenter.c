/* Stand-in for the decoder programming program that Configuration des machines >
 * Programmation décodeur starts: a native executable named DccCenter, so that the program's
 * Process.GetProcessesByName("DccCenter") sees it while it runs. It shows a window saying what
 * it stands in for (xmessage, from Debian's x11-utils, as its child) and ends when that window
 * is closed. It programs no decoder. */
#include <sys/wait.h>
#include <unistd.h>

int main(void)
{
    pid_t child = fork();
    int status = 0;

    if (child == 0) {
        execlp("xmessage", "xmessage", "-center", "-buttons", "Fermer:0",
               "Stand-in for the decoder programming program (DccCenter).\n"
               "Close this window to give the DCC port back to the control program.",
               (char *)NULL);
        _exit(127);
    }
    if (child < 0)
        return 1;
    waitpid(child, &status, 0);
    return 0;
}
