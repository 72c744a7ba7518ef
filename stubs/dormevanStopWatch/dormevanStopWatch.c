/*
 * Stand-in for dormevanStopWatch.exe, the stopwatch program that lorveTo's Cronómetro menu
 * (Main.mnuCrono_Click) starts from the program's folder and that CloseSystem ends by process
 * name ("dormevanStopWatch"). A native program, so the process keeps that name under Linux.
 * It writes the elapsed time as hh:mm:ss on standard output once a second, flushing each line,
 * until it is ended.
 * Build (from src/): gcc -o dormevanStopWatch.exe ../stubs/dormevanStopWatch/dormevanStopWatch.c
 */
#define _POSIX_C_SOURCE 200809L
#include <stdio.h>
#include <time.h>
#include <errno.h>

static double now_seconds(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (double)ts.tv_sec + (double)ts.tv_nsec / 1e9;
}

int main(void)
{
    double start = now_seconds();
    long tick = 0;

    for (;;) {
        long h = tick / 3600, m = (tick / 60) % 60, s = tick % 60;
        if (printf("%02ld:%02ld:%02ld\n", h, m, s) < 0 || fflush(stdout) != 0)
            return 0; /* output closed: nobody is reading any more */
        tick++;

        /* Sleep until the next whole second after the start, so the count does not drift. */
        for (;;) {
            double wait = start + (double)tick - now_seconds();
            struct timespec req;
            if (wait <= 0)
                break;
            req.tv_sec = (time_t)wait;
            req.tv_nsec = (long)((wait - (double)req.tv_sec) * 1e9);
            if (nanosleep(&req, NULL) == 0)
                break;
            if (errno != EINTR)
                break;
        }
    }
}
