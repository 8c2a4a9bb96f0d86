/* STAND-IN for "teensy", the board's boot-loader program that ViRAGUI's
 * firmware update starts (btnFirmwareUpdate_Click). It only has to exist and
 * keep running until ViRAGUI kills it; being a real executable named "teensy"
 * makes Mono's Process.ProcessName (taken from /proc/PID/exe) say "teensy". */
#include <stdio.h>
#include <unistd.h>

int main(void)
{
    fprintf(stderr, "teensy: stand-in boot loader, waiting to be ended\n");
    for (;;)
        pause();
    return 0;
}
