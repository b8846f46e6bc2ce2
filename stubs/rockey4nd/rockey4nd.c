/*
 * Plain stand-in of the Rockey4ND dongle's native library (MSKRDB64.dll), for tests and
 * examples on machines without the device. It is not the vendor's library: it is written from
 * the calls in 001_WelsaLioKey/src/_HwKey/CRockey4ND.vb, with the function codes of
 * CRockey4ND.Commands.vb. It holds one blank dongle in memory per process, with a fixed
 * hardware id and client id; only FM_WRITE_DATA puts data into it. Passwords are not checked.
 * Built by stubs/rockey4nd/rockey4nd.targets off Windows: gcc -shared -fPIC -o MSKRDB64.dll rockey4nd.c
 */
#include <pthread.h>
#include <string.h>

enum { FM_FIND = 1, FM_FIND_NEXT, FM_OPEN, FM_CLOSE, FM_GET_CLIENTID, FM_READ_DATA,
       FM_FINDNEXT_CLIENTID, FM_WRITE_DATA };

enum { OK = 0, ERR_NOT_FOUND = 1, ERR_NO_MORE = 2, ERR_HANDLE = 3, ERR_CLIENT_ID = 4,
       ERR_RANGE = 5, ERR_FUNCTION = 6 };

#define HARDWARE_ID 0x5A3C9E17u
#define CLIENT_ID 40213u
#define DATA_SIZE 1024
#define MAX_HANDLES 16

static unsigned char data[DATA_SIZE];
static int opened[MAX_HANDLES + 1];
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

static int valid(unsigned short handle)
{
    return handle >= 1 && handle <= MAX_HANDLES && opened[handle];
}

static short run(short function, unsigned short *handle, unsigned int *lp1,
                 unsigned short *p1, unsigned short *p2, unsigned char *buffer)
{
    unsigned short h;

    switch (function) {
    case FM_FIND:
        *lp1 = HARDWARE_ID;
        return OK;
    case FM_FIND_NEXT:
        return ERR_NO_MORE;
    case FM_OPEN:
        if (*lp1 != HARDWARE_ID)
            return ERR_NOT_FOUND;
        for (h = 1; h <= MAX_HANDLES; h++)
            if (!opened[h]) {
                opened[h] = 1;
                *handle = h;
                return OK;
            }
        return ERR_HANDLE;
    }
    if (!valid(*handle))
        return ERR_HANDLE;
    switch (function) {
    case FM_CLOSE:
        opened[*handle] = 0;
        return OK;
    case FM_GET_CLIENTID:
        *lp1 = CLIENT_ID;
        return OK;
    case FM_FINDNEXT_CLIENTID:
        return *lp1 == CLIENT_ID ? OK : ERR_CLIENT_ID;
    case FM_READ_DATA:
    case FM_WRITE_DATA:
        if ((unsigned)*p1 + *p2 > DATA_SIZE)
            return ERR_RANGE;
        if (function == FM_READ_DATA)
            memcpy(buffer, data + *p1, *p2);
        else
            memcpy(data + *p1, buffer, *p2);
        return OK;
    }
    return ERR_FUNCTION;
}

/* lp2, p3 and p4 are taken as CRockey4ND passes them (passwords, extra code) and not used. */
short Rockey(short function, unsigned short *handle, unsigned int *lp1, unsigned int *lp2,
             unsigned short *p1, unsigned short *p2, unsigned short *p3, unsigned short *p4,
             unsigned char *buffer)
{
    short result;

    (void)lp2; (void)p3; (void)p4;
    pthread_mutex_lock(&lock);
    result = run(function, handle, lp1, p1, p2, buffer);
    pthread_mutex_unlock(&lock);
    return result;
}
