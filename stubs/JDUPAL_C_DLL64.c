/* Stand-in for JDUPAL_C_DLL64.dll, the Windows DLL that drives the indicator device, and for the
 * device itself. gcc builds it as JDUPAL_C_DLL64.dll (stubs/JDUPAL_C_DLL64.targets) so that the
 * declarations in JDUPAL_C_VB64 run here. The attached device ids come from JDUPAL_DEVICES, for
 * example 1,2. Each device keeps what was last set; a failed call returns 0 and sets errno. */
#include <errno.h>
#include <stdlib.h>

#define MAX_DEVICES 16

typedef struct {
    unsigned int id;
    int open, on[4], model;
    unsigned char frequency[4], manual[6];
} device;

static device devices[MAX_DEVICES];

static device *attached(unsigned int id)
{
    static int count = -1;
    if (count < 0) {
        char *s = getenv("JDUPAL_DEVICES"), *end;
        for (count = 0; s && *s && count < MAX_DEVICES; s = *end ? end + 1 : end) {
            unsigned long value = strtoul(s, &end, 10);
            if (end != s)
                devices[count++].id = (unsigned int)value;
        }
    }
    for (int i = 0; i < count; i++)
        if (devices[i].id == id)
            return &devices[i];
    errno = ENODEV;
    return NULL;
}

static device *opened(unsigned int id)
{
    device *d = attached(id);
    if (d && !d->open) {
        errno = ENODEV;
        return NULL;
    }
    return d;
}

int JG_IfExist(unsigned int id) { return attached(id) != NULL; }

int JG_OpenDV(unsigned int id)
{
    device *d = attached(id);
    return d ? (d->open = 1) : 0;
}

void JG_CloseDV(unsigned int id)
{
    device *d = attached(id);
    if (d)
        d->open = 0;
}

int JG_SetLamp_Beep(unsigned int id, int r, unsigned char rf, int g, unsigned char gf, int y, unsigned char yf, int b, unsigned char bf)
{
    device *d = opened(id);
    if (!d)
        return 0;
    d->on[0] = r; d->frequency[0] = rf;
    d->on[1] = g; d->frequency[1] = gf;
    d->on[2] = y; d->frequency[2] = yf;
    d->on[3] = b; d->frequency[3] = bf;
    return 1;
}

int JG_GetLamp_Beep(unsigned int id, int *r, unsigned char *rf, int *g, unsigned char *gf, int *y, unsigned char *yf, int *b, unsigned char *bf)
{
    device *d = opened(id);
    if (!d)
        return 0;
    *r = d->on[0]; *rf = d->frequency[0];
    *g = d->on[1]; *gf = d->frequency[1];
    *y = d->on[2]; *yf = d->frequency[2];
    *b = d->on[3]; *bf = d->frequency[3];
    return 1;
}

int JG_SetModel(unsigned int id, int model)
{
    device *d = opened(id);
    return d ? (d->model = model, 1) : 0;
}

int JG_GetModel(unsigned int id, int *model)
{
    device *d = opened(id);
    return d ? (*model = d->model, 1) : 0;
}

int JG_Clear(unsigned int id)
{
    device *d = opened(id);
    if (!d)
        return 0;
    for (int i = 0; i < 4; i++)
        d->on[i] = 0;
    return 1;
}

int JG_SetManual(unsigned int id, unsigned char warnRed, unsigned char warnBeep, unsigned char helpYellow, unsigned char helpBeep, unsigned char normalGreen, unsigned char normalBeep)
{
    device *d = opened(id);
    if (!d)
        return 0;
    d->manual[0] = warnRed; d->manual[1] = warnBeep;
    d->manual[2] = helpYellow; d->manual[3] = helpBeep;
    d->manual[4] = normalGreen; d->manual[5] = normalBeep;
    return 1;
}

int JG_GetManual(unsigned int id, unsigned char *warnRed, unsigned char *warnBeep, unsigned char *helpYellow, unsigned char *helpBeep, unsigned char *normalGreen, unsigned char *normalBeep)
{
    device *d = opened(id);
    if (!d)
        return 0;
    *warnRed = d->manual[0]; *warnBeep = d->manual[1];
    *helpYellow = d->manual[2]; *helpBeep = d->manual[3];
    *normalGreen = d->manual[4]; *normalBeep = d->manual[5];
    return 1;
}
