/*
 * Stand-in for the Intermec imager device library ITCImager.DLL behind Intermec.DataCollection:
 * a plain device stand-in for Linux/Mono, built by Intermec.DataCollection's project with gcc as libITCImager.so and
 * mapped as ITCImager.DLL by a dllmap (Intermec.DataCollection.dll.config). It exports the entry
 * points Intermec.DataCollection calls. It keeps the settings in memory by group/field (ISCP-style: [GID][FID][value],
 * FID 0x40-0x7F one byte, 0x80-0xBF two bytes big-endian, 0xC0+ a 16-bit length and data), the
 * document capture (PDC) attributes as text, and two blocking queues: document capture events and
 * signature capture messages. There is no imager, so captures come from ITCSTUB_Trigger (and
 * ImageSnapShot): each writes a blank (empty) image file and then queues the event. Device paths
 * such as \Docs\Doc0001.jpg are files under the folder named by ITCIMAGER_ROOT (default: the
 * current folder). No image processing.
 */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>

#define BOOL int
#define E_TOO_BIG ((int)0xC104001B)
#define E_FAIL ((int)0x80004005)
#define MSG_SIGCAP_COMPLETE 1 /* MessageType.SPIQ_SIGCAP_COMPLETE in Intermec.DataCollection */
#define EVT_SNAPSHOT 3
#define EVT_DOCUMENT 5

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_cond_t changed = PTHREAD_COND_INITIALIZER;

/* ---- settings store ---- */
typedef struct { unsigned char gid, fid; int len; unsigned char data[260]; } setting;
static setting settings[512];
static int nsettings;

static int value_len(unsigned char fid, const unsigned char *v)
{
    if (fid >= 0xC0) return 2 + ((v[0] << 8) | v[1]);
    return fid >= 0x80 ? 2 : 1;
}

static setting *find(unsigned char gid, unsigned char fid)
{
    for (int i = 0; i < nsettings; i++)
        if (settings[i].gid == gid && settings[i].fid == fid) return &settings[i];
    return NULL;
}

static void put(unsigned char gid, unsigned char fid, const unsigned char *v, int len)
{
    setting *s = find(gid, fid);
    if (!s && nsettings < 512) s = &settings[nsettings++];
    if (!s || len > (int)sizeof s->data) return;
    s->gid = gid; s->fid = fid; s->len = len;
    memcpy(s->data, v, len);
}

static void put_number(unsigned char gid, unsigned char fid, int value)
{
    unsigned char v[2] = { (unsigned char)(value >> 8), (unsigned char)value };
    if (fid >= 0x80) put(gid, fid, v, 2); else put(gid, fid, v + 1, 1);
}

/* The factory defaults that Intermec.DataCollection documents (scenario.cs table comments; light goal 33). */
static void defaults(void)
{
    static const unsigned char one[][2] = { {0x48, 2}, {0x54, 3}, {0x5C, 100}, {0x68, 1}, {0x70, 1} };
    static const int two[][2] = { {0x84, -175}, {0x88, -175}, {0x8C, 10}, {0x90, 5}, {0x94, 255}, {0x98, 5} };
    static const unsigned char empty[2] = { 0, 0 };
    if (nsettings) return;
    for (int i = 0; i < 4; i++) {
        for (unsigned j = 0; j < sizeof one / sizeof one[0]; j++) put_number(0x76, one[j][0] + i, one[j][1]);
        for (unsigned j = 0; j < sizeof two / sizeof two[0]; j++) put_number(0x76, two[j][0] + i, two[j][1]);
        put(0x76, 0xC0 + i, empty, 2);
    }
    put_number(0x7B, 0x42, 33);
}

/* Reads one [GID][FID]: the reply echoes them and adds the value. Unknown one- and two-byte
   fields read as 0; an unknown record (FID 0xC0+) does not exist. */
static BOOL read_setting(const unsigned char *cmd, int n, unsigned char *ret, int *retN)
{
    unsigned char zero[2] = { 0, 0 };
    setting *s;
    if (n < 2) return 0;
    pthread_mutex_lock(&lock);
    defaults();
    s = find(cmd[0], cmd[1]);
    if (!s && cmd[1] >= 0xC0) { pthread_mutex_unlock(&lock); return 0; }
    ret[0] = cmd[0]; ret[1] = cmd[1];
    *retN = 2 + (s ? s->len : value_len(cmd[1], zero));
    memcpy(ret + 2, s ? s->data : zero, *retN - 2);
    pthread_mutex_unlock(&lock);
    return 1;
}

/* Writes a run of [GID][FID][value] entries. */
static BOOL write_settings(const unsigned char *cmd, int n)
{
    int i = 0;
    pthread_mutex_lock(&lock);
    defaults();
    while (i + 2 < n) {
        int len = value_len(cmd[i + 1], cmd + i + 2);
        if (i + 2 + len > n) break;
        put(cmd[i], cmd[i + 1], cmd + i + 2, len);
        i += 2 + len;
    }
    pthread_mutex_unlock(&lock);
    return i == n;
}

static int number(unsigned char gid, unsigned char fid)
{
    setting *s = find(gid, fid);
    if (!s) return 0;
    return s->len == 2 ? (short)((s->data[0] << 8) | s->data[1]) : s->data[0];
}

/* ---- open state ---- */
typedef struct event { int id, len; unsigned char *data; struct event *next; } event;
static event *events, **events_tail = &events;  /* document capture events of the session */

static int opens;        /* open count; the PDC event reader of a session ends when it drops to 0 */
static int session = 1;  /* PDC session; a new one starts each time the imager is fully closed */
static int camera;       /* the "Camera" source was opened */
static __thread int reader_session;

int ITCIMAGER_Open(void)
{
    pthread_mutex_lock(&lock);
    opens++;
    pthread_mutex_unlock(&lock);
    return 0;
}

int ITCIMAGER_OpenSource(char *src)
{
    if (src && strcmp(src, "Camera") == 0) camera = 1;
    return ITCIMAGER_Open();
}

int ITCIMAGER_Close(void)
{
    pthread_mutex_lock(&lock);
    if (opens > 0 && --opens == 0) {
        session++;
        camera = 0;
        while (events) {
            event *e = events;
            events = e->next;
            free(e->data);
            free(e);
        }
        events_tail = &events;
        pthread_cond_broadcast(&changed);
    }
    pthread_mutex_unlock(&lock);
    return 0;
}

void ITCImagerVersion(double *version) { *version = 4.0; }

/* The device has signature capture (0x76) and document capture (0x77). */
BOOL GetImageConfigInfo(unsigned char gid, unsigned char fid)
{
    return fid == 0x40 && (gid == 0x76 || gid == 0x77);
}

/* {0x20,0x80}: image conditioning version 1.0. */
BOOL GetImageConditioningStatus(const unsigned char *cmd, int n, unsigned char *ret, int *retN)
{
    if (n < 2 || cmd[0] != 0x20 || cmd[1] != 0x80) return 0;
    ret[0] = 0x20; ret[1] = 0x80; ret[2] = 1; ret[3] = 0;
    *retN = 4;
    return 1;
}

BOOL GetConfigInfo(const unsigned char *cmd, int n, unsigned char *ret, int *retN) { return read_setting(cmd, n, ret, retN); }
BOOL SetConfigInfo(const unsigned char *cmd, int n) { return write_settings(cmd, n); }
BOOL StatusReadCommand(const unsigned char *cmd, int n, unsigned char *ret, int *retN) { return read_setting(cmd, n, ret, retN); }
BOOL ControlCommandSettings(const unsigned char *cmd, int n) { return write_settings(cmd, n); }

/* ---- files ---- */
static void device_file(const char *path)
{
    const char *root = getenv("ITCIMAGER_ROOT");
    char full[1024];
    FILE *f;
    snprintf(full, sizeof full, "%s/%s", root && *root ? root : ".", path);
    for (char *p = full; *p; p++) if (*p == '\\') *p = '/';
    for (char *p = strchr(full + 1, '/'); p; p = strchr(p + 1, '/')) {
        *p = 0;
        mkdir(full, 0777);
        *p = '/';
    }
    f = fopen(full, "wb");
    if (f) fclose(f);
}

static const char *extension(int type) { return type == 0 ? ".bmp" : type == 2 ? ".tif" : ".jpg"; }

/* ---- document capture attributes ---- */
static char *attributes[17];

static const char *attribute(int id)
{
    static const char *initial[17] = { 0, "\\Docs", "Doc", "Snap", 0, "0", "0", 0, "9999", 0, "9999",
                                       "1", 0, "1", "False", "True", "0,0,240,320" };
    if (id < 1 || id > 16 || !initial[id]) return NULL;
    return attributes[id] ? attributes[id] : initial[id];
}

int SetPDCAttribute(int id, const char *value)
{
    if (!attribute(id) || !value) return E_FAIL;
    pthread_mutex_lock(&lock);
    free(attributes[id]);
    attributes[id] = strdup(value);
    pthread_mutex_unlock(&lock);
    return 0;
}

int GetPDCAttribute(int id, char *buffer, int max, int *len)
{
    const char *value = attribute(id);
    int n;
    if (!value) return E_FAIL;
    pthread_mutex_lock(&lock);
    value = attribute(id);
    n = (int)strlen(value);
    if (n + 1 > max) { *len = n + 1; pthread_mutex_unlock(&lock); return E_TOO_BIG; }
    memcpy(buffer, value, n + 1);
    *len = n;
    pthread_mutex_unlock(&lock);
    return 0;
}

static void set_number_attribute(int id, int value)
{
    char text[16];
    snprintf(text, sizeof text, "%d", value);
    free(attributes[id]);
    attributes[id] = strdup(text);
}

/* ---- document capture events ---- */

static void queue_path_event(int id, const char *path)
{
    event *e = calloc(1, sizeof *e);
    int n = (int)strlen(path) + 1;
    e->id = id;
    e->len = 2 * n;
    e->data = calloc(n, 2);
    for (int i = 0; i < n; i++) e->data[2 * i] = (unsigned char)path[i];  /* UTF-16LE, with the NUL */
    *events_tail = e;
    events_tail = &e->next;
    pthread_cond_broadcast(&changed);
}

/* Captures the next file of the folder, name template and sequence number attributes. */
static void capture_file(int id, int name, int next, int max, int type)
{
    char path[600];
    int seq = atoi(attribute(next));
    snprintf(path, sizeof path, "%s\\%s%04d%s", attribute(1), attribute(name), seq, extension(type));
    set_number_attribute(next, seq >= atoi(attribute(max)) ? 1 : seq + 1);
    device_file(path);
    queue_path_event(id, path);
}

int GetPDCImageEvent(int handle, int *id, unsigned char *buffer, int max, int *n)
{
    event *e;
    (void)handle;
    pthread_mutex_lock(&lock);
    if (!reader_session) reader_session = session;
    while (!events && reader_session == session && opens > 0)
        pthread_cond_wait(&changed, &lock);
    if (reader_session != session || opens == 0) { pthread_mutex_unlock(&lock); return E_FAIL; }
    e = events;
    *id = e->id;
    *n = e->len;
    if (e->len > max) { pthread_mutex_unlock(&lock); return E_TOO_BIG; }
    memcpy(buffer, e->data, e->len);
    events = e->next;
    if (!events) events_tail = &events;
    pthread_mutex_unlock(&lock);
    free(e->data);
    free(e);
    return 0;
}

BOOL ImageSnapShot(void)
{
    setting *record;
    pthread_mutex_lock(&lock);
    if (!camera || opens == 0) { pthread_mutex_unlock(&lock); return 0; }
    record = find(0x6A, 0xC1);  /* snapshot image conditioning: output compression */
    capture_file(EVT_SNAPSHOT, 3, 13, 10, record && record->len > 20 ? record->data[20] : 1);
    pthread_mutex_unlock(&lock);
    return 1;
}

static int buttons[5] = { 1, 1, 1, 1, 1 };

BOOL SetDeviceButtonAction(int button, int action)
{
    if (button < 0 || button > 4 || action < 1 || action > 4) return 0;
    buttons[button] = action;
    return 1;
}

BOOL GetDeviceButtonAction(int button, int *action)
{
    if (button < 0 || button > 4) return 0;
    *action = buttons[button];
    return 1;
}

/* ---- signature capture ---- */
typedef struct { char filename[128], caption[128], last[256]; int type, padding, counter; } scenario;
static scenario scenarios[4] = { {"\\SigCap", "", "", 1, 0, 0}, {"\\SigCap", "", "", 1, 0, 0},
                                 {"\\SigCap", "", "", 1, 0, 0}, {"\\SigCap", "", "", 1, 0, 0} };
static int sigcap_handle, sigcap_handles;
static int messages[64][2], nmessages;

int StartSigCap2Thread_Dispatch(void *hwnd, int *handle)
{
    (void)hwnd;
    pthread_mutex_lock(&lock);
    if (sigcap_handle) { pthread_mutex_unlock(&lock); return -15; }
    sigcap_handle = *handle = ++sigcap_handles;
    nmessages = 0;
    pthread_mutex_unlock(&lock);
    return 0;
}

void StopSigCap2Thread(void)
{
    pthread_mutex_lock(&lock);
    sigcap_handle = 0;
    pthread_cond_broadcast(&changed);
    pthread_mutex_unlock(&lock);
}

int CancelGetSignatureCapture(void) { return 0; }

int ITCIMAGER_GetMessage(int handle, int *type, int *data1, int *data2)
{
    pthread_mutex_lock(&lock);
    while (!nmessages && handle == sigcap_handle)
        pthread_cond_wait(&changed, &lock);
    if (handle != sigcap_handle) { pthread_mutex_unlock(&lock); return -1; }
    *type = messages[0][0];
    *data1 = 0;
    *data2 = messages[0][1];
    memmove(messages, messages + 1, sizeof messages[0] * --nmessages);
    pthread_mutex_unlock(&lock);
    return 0;
}

static scenario *scn(int i) { return i >= 0 && i < 4 ? &scenarios[i] : NULL; }

void GetScenarioFileParameters(int i, char *out) { if (scn(i)) snprintf(out, 128, "%s", scn(i)->last); }
void SetScenarioFilename(int i, const char *name) { if (scn(i)) snprintf(scn(i)->filename, 128, "%s", name); }
void SetScenarioFileType(int i, int type) { if (scn(i)) scn(i)->type = type; }
void SetScenarioFilePadding(int i, int padding) { if (scn(i)) scn(i)->padding = padding; }
/* The image quality is the scenario's quality setting (0x76, 0x5C + scenario). */
void SetScenarioImageQuality(int i, int quality)
{
    if (!scn(i)) return;
    pthread_mutex_lock(&lock);
    defaults();
    put_number(0x76, 0x5C + i, quality);
    pthread_mutex_unlock(&lock);
}
void SetScenarioCaptionString(int i, const char *caption) { if (scn(i)) snprintf(scn(i)->caption, 128, "%s", caption); }
void SetScenarioDateTimePos(int i, int pos) { (void)i; (void)pos; }
void SetScenarioCaptionPos(int i, int pos) { (void)i; (void)pos; }
void SetSigCapFlipPicture(int i, BOOL flip) { (void)i; (void)flip; }
void SetSigCapMirrorPicture(int i, BOOL mirror) { (void)i; (void)mirror; }

/* ---- the trigger ----
   scenario 0..3: a signature capture in that scenario, when a signature capture client runs and
   the scenario's mode is not OFF; the file name follows the scenario's name, padding (none,
   counter, date and time) and type. scenario < 0: a document capture, when the imager is open and
   document capture is enabled. Returns 0 when it captured, -1 when nothing was captured. */
int ITCSTUB_Trigger(int scenario_index)
{
    int result = -1;
    pthread_mutex_lock(&lock);
    defaults();
    if (scenario_index < 0) {
        if (opens > 0 && number(0x77, 0x40) != 0) {
            setting *record = find(0x77, 0xC0);  /* document image conditioning: output compression */
            capture_file(EVT_DOCUMENT, 2, 11, 8, record && record->len > 20 ? record->data[20] : 1);
            result = 0;
        }
    } else if (scn(scenario_index) && sigcap_handle && number(0x76, 0x40 + scenario_index) != 0 && nmessages < 64) {
        scenario *s = scn(scenario_index);
        char pad[32] = "";
        time_t now = time(NULL);
        if (s->padding == 1) snprintf(pad, sizeof pad, "%04d", ++s->counter);
        if (s->padding == 2) strftime(pad, sizeof pad, "%Y%m%d%H%M%S", localtime(&now));
        snprintf(s->last, sizeof s->last, "%s%s%s", s->filename, pad, extension(s->type));
        device_file(s->last);
        messages[nmessages][0] = MSG_SIGCAP_COMPLETE;
        messages[nmessages++][1] = scenario_index;
        pthread_cond_broadcast(&changed);
        result = 0;
    }
    pthread_mutex_unlock(&lock);
    return result;
}
