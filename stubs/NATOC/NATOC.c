/* Stand-in for NATOC.dll, which drives a train layout (a device that can't be had here), and for
   winmm.dll's timeGetTime. The build compiles this one file into libNATOC.so and libwinmm.so,
   where Mono looks for those DLLs. It holds only the functions the NATOC sample calls.

   The licence check stays in force: InitNATOC refuses every key, and while the device is not
   opened every other NATOC call returns a negative value. Only the tests open it, through
   OpenNATOCForTests, which the program never calls.

   Once opened, the train goes round a circle through (376,222), one lap each LAP_MS while it
   runs. The status bits are those NATOC.vb names: 2 running, 4 forward, 8/16/32/64 points 1 to 4
   branched, 128 automatic run. The device-side program runs PROGRAM_LAPS laps by itself, then
   stops the train and clears bit 128. */
#include <math.h>
#include <stdio.h>
#include <time.h>

#define LAP_MS 2000
#define PROGRAM_LAPS 2

static int opened;
static int status;
static double progress;    /* degrees travelled: laps * 360 + angle */
static double program_end; /* progress at which the device-side program ends; -1 when none runs */
static unsigned int last_ms;

unsigned int timeGetTime(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (unsigned int)(now.tv_sec * 1000 + now.tv_nsec / 1000000);
}

/* Moves the train on by the time passed since the last call. */
static void advance(void)
{
    unsigned int now = timeGetTime();
    if (status & 2)
        progress += (now - last_ms) * 360.0 / LAP_MS;
    last_ms = now;
    if (program_end >= 0 && progress >= program_end) {
        status &= ~(2 | 128);
        program_end = -1;
    }
}

static void start_program(void)
{
    status |= 2 | 4 | 128;
    program_end = progress + PROGRAM_LAPS * 360;
}

/* For the tests only: opens the device as an accepted key would (open = 1), or closes it. */
void OpenNATOCForTests(int open)
{
    opened = open;
    status = 0;
    progress = 0;
    program_end = -1;
    last_ms = timeGetTime();
}

short InitNATOC(int licenseKey, int hWnd)
{
    return -1;
}

short GetTrainPosition(short *train_x, short *train_y, short *train_loop, short *train_angle)
{
    if (!opened)
        return -1;
    advance();
    double angle = fmod(progress, 360);
    *train_x = (short)(296 + 80 * cos(angle * M_PI / 180));
    *train_y = (short)(222 + 80 * sin(angle * M_PI / 180));
    *train_loop = (short)(progress / 360);
    *train_angle = (short)angle;
    return 0;
}

short GetControlStatus(short *control_status)
{
    if (!opened)
        return -1;
    advance();
    *control_status = (short)status;
    return 0;
}

short ControlNATOC(short command)
{
    if (!opened)
        return -1;
    advance();
    switch (command) {
    case 0:
        status &= ~128;
        return 0;
    case 1:
        status |= 128;
        return 0;
    case 10:
        status &= ~(2 | 128);
        program_end = -1;
        return 0;
    case 11:
        start_program();
        return 0;
    }
    return -1;
}

short ControlLayout(short command)
{
    if (!opened || command < 0 || command > 10)
        return -1;
    advance();
    if (command == 0)
        status &= ~2;
    else if (command == 1)
        status |= 2 | 4;
    else if (command == 2)
        status = (status | 2) & ~4;
    else if (command % 2 == 0)
        status |= 4 << ((command - 1) / 2);
    else
        status &= ~(4 << ((command - 1) / 2));
    return 0;
}

short ControlSound(short command, short sound_no)
{
    return opened && command >= 0 && command <= 3 ? 0 : -1;
}

/* program is the path of the .ntc file; the file is only opened, and the form passes wait_done 0. */
short ExecProgram(const char *program, short wait_done)
{
    if (!opened)
        return -1;
    FILE *file = fopen(program, "r");
    if (file == NULL)
        return -2;
    fclose(file);
    advance();
    start_program();
    return 0;
}
