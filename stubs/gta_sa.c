/* Stand-in for the game GTA San Andreas (gta_sa.exe), not a rebuild of it: it only holds the
   game's gravity, the float 0.008, at address 0x863984, prints it each time it changes and runs
   until it is ended. */
#include <stdio.h>
#include <sys/mman.h>
#include <unistd.h>

int main(void)
{
    volatile float *gravity;
    float shown;

    if (mmap((void *)0x863000, 4096, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0) != (void *)0x863000) {
        perror("mmap");
        return 1;
    }
    gravity = (volatile float *)0x863984;
    *gravity = 0.008f;
    shown = *gravity;
    printf("gravity %g\n", shown);
    fflush(stdout);
    for (;;) {
        usleep(50000);
        if (*gravity != shown) {
            shown = *gravity;
            printf("gravity %g\n", shown);
            fflush(stdout);
        }
    }
}
