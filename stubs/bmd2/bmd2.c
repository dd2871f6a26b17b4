/* Stand-in for the BMD2 engine (bmd2.dll), which is not to be had here: a small native library with the
   functions that 001 clsBMD2 declares, every scalar passed by reference as the VB declarations do.
   A file is held in memory while open and written on close. Its layout (this machine's byte order):
     "BMD2", uint32 nseg, nvar, optimized, seed year, month, day, hour, minute, second,
     metadata lists (the file's, each segment's, each variable's): uint32 count, then per entry
     uint32 length + key bytes, uint32 length + value bytes,
     uint32 nmom, then per moment: double days since the seed, float data[nvar][nseg]. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <pthread.h>

typedef unsigned u32;
typedef struct { u32 n; char **k, **v; } kvlist;
typedef struct {
    int used, writing;
    char *fn;
    u32 nseg, nvar, nmom, opt, seed[6], progress;
    kvlist meta, *seg, *var;
    double *t;
    float *d;
} bmd2file;

enum { E_CANNOT_OPEN = 0x200, E_INVALID_FILE, E_INVALID_HANDLE, E_WRITE_FAILED = 0x206, E_INVALID_INDEX = 0x208,
       E_KEY_NOT_FOUND, E_INVALID_PARAMETER, E_INVALID_MOMENT = 0x20C, E_INVALID_MODE = 0x211 };

#define MAXFILES 64
static bmd2file files[MAXFILES];
static u32 loglevel, indexbase;
static kvlist props;
static char lasterror[256];
static pthread_mutex_t slots = PTHREAD_MUTEX_INITIALIZER; /* files may be opened from several threads */

static int fail(u32 *err, u32 code, const char *msg, const char *arg)
{
    snprintf(lasterror, sizeof lasterror, "%s%s", msg, arg ? arg : "");
    if (err) *err = code;
    return 0;
}

static void out(char *buf, u32 size, const char *s)
{
    if (buf && size) { strncpy(buf, s, size - 1); buf[size - 1] = 0; }
}

static char *dup(const char *s) { char *r = malloc(strlen(s) + 1); return strcpy(r, s); }

static int kvfind(kvlist *l, const char *key)
{
    for (u32 i = 0; i < l->n; i++) if (!strcmp(l->k[i], key)) return (int)i;
    return -1;
}

static void kvset(kvlist *l, const char *key, const char *value)
{
    int i = kvfind(l, key);
    if (i >= 0) { free(l->v[i]); l->v[i] = dup(value); return; }
    l->k = realloc(l->k, (l->n + 1) * sizeof(char *));
    l->v = realloc(l->v, (l->n + 1) * sizeof(char *));
    l->k[l->n] = dup(key);
    l->v[l->n++] = dup(value);
}

static void kvfree(kvlist *l)
{
    for (u32 i = 0; i < l->n; i++) { free(l->k[i]); free(l->v[i]); }
    free(l->k); free(l->v);
    memset(l, 0, sizeof *l);
}

static int kvget(kvlist *l, const char *key, u32 size, char *value, u32 *err)
{
    int i = kvfind(l, key);
    if (i < 0) return fail(err, E_KEY_NOT_FOUND, "Key not found: ", key);
    out(value, size, l->v[i]);
    return 1;
}

static int kvnth(kvlist *l, u32 *index, u32 ksize, u32 vsize, char *key, char *value, u32 *err)
{
    u32 i = *index - indexbase;
    if (i >= l->n) return fail(err, E_INVALID_INDEX, "Invalid metadata index", 0);
    out(key, ksize, l->k[i]);
    out(value, vsize, l->v[i]);
    return 1;
}

static bmd2file *getfile(u32 *handle, u32 *err)
{
    *err = 0;
    if (*handle < 1 || *handle > MAXFILES || !files[*handle - 1].used) {
        fail(err, E_INVALID_HANDLE, "Invalid file handle", 0);
        return NULL;
    }
    return &files[*handle - 1];
}

/* The metadata list of a segment (isvar 0) or variable (isvar 1), or NULL for a bad index. */
static kvlist *item(bmd2file *f, int isvar, u32 *index, u32 *err)
{
    u32 i = *index - indexbase;
    if (i >= (isvar ? f->nvar : f->nseg)) { fail(err, E_INVALID_INDEX, isvar ? "Invalid variable index" : "Invalid segment index", 0); return NULL; }
    return isvar ? &f->var[i] : &f->seg[i];
}

static bmd2file *newfile(const char *fn, u32 nseg, u32 nvar, u32 *handle, u32 *err)
{
    pthread_mutex_lock(&slots);
    u32 h = 0;
    while (h < MAXFILES && files[h].used) h++;
    if (h < MAXFILES) files[h].used = 1;
    pthread_mutex_unlock(&slots);
    if (h < MAXFILES) {
        bmd2file *f = &files[h];
        f->fn = dup(fn);
        f->nseg = nseg;
        f->nvar = nvar;
        f->seg = calloc(nseg ? nseg : 1, sizeof(kvlist));
        f->var = calloc(nvar ? nvar : 1, sizeof(kvlist));
        *handle = h + 1;
        *err = 0;
        return f;
    }
    fail(err, E_CANNOT_OPEN, "Too many open files", 0);
    return NULL;
}

static void freefile(bmd2file *f)
{
    kvfree(&f->meta);
    for (u32 i = 0; i < f->nseg; i++) kvfree(&f->seg[i]);
    for (u32 i = 0; i < f->nvar; i++) kvfree(&f->var[i]);
    free(f->seg); free(f->var); free(f->t); free(f->d); free(f->fn);
    memset(f, 0, sizeof *f);
}

static void putlist(FILE *fp, kvlist *l)
{
    fwrite(&l->n, 4, 1, fp);
    for (u32 i = 0; i < l->n; i++) {
        char *s[2] = { l->k[i], l->v[i] };
        for (int j = 0; j < 2; j++) { u32 len = strlen(s[j]); fwrite(&len, 4, 1, fp); fwrite(s[j], 1, len, fp); }
    }
}

static int getlist(FILE *fp, kvlist *l)
{
    u32 n;
    if (fread(&n, 4, 1, fp) != 1) return 0;
    for (u32 i = 0; i < n; i++) {
        char *s[2] = { 0, 0 };
        for (int j = 0; j < 2; j++) {
            u32 len;
            if (fread(&len, 4, 1, fp) != 1 || len > (1u << 24)) return 0;
            s[j] = calloc(len + 1, 1);
            if (fread(s[j], 1, len, fp) != len) return 0;
        }
        kvset(l, s[0], s[1]);
        free(s[0]); free(s[1]);
    }
    return 1;
}

static size_t framesize(bmd2file *f) { return (size_t)f->nvar * f->nseg; }

static int save(bmd2file *f, u32 *err)
{
    FILE *fp = fopen(f->fn, "wb");
    if (!fp) return fail(err, E_CANNOT_OPEN, "Cannot write file ", f->fn);
    fwrite("BMD2", 1, 4, fp);
    u32 head[3] = { f->nseg, f->nvar, f->opt != 0 };
    fwrite(head, 4, 3, fp);
    fwrite(f->seed, 4, 6, fp);
    putlist(fp, &f->meta);
    for (u32 i = 0; i < f->nseg; i++) putlist(fp, &f->seg[i]);
    for (u32 i = 0; i < f->nvar; i++) putlist(fp, &f->var[i]);
    fwrite(&f->nmom, 4, 1, fp);
    for (u32 m = 0; m < f->nmom; m++) {
        fwrite(&f->t[m], sizeof(double), 1, fp);
        fwrite(f->d + m * framesize(f), sizeof(float), framesize(f), fp);
    }
    if (fclose(fp)) return fail(err, E_WRITE_FAILED, "Cannot write file ", f->fn);
    return 1;
}

void bmd2getlasterror(u32 *buffer_size, char *message) { out(message, *buffer_size, lasterror); }

void bmd2create(const char *filename, u32 *num_segments, u32 *num_variables, u32 *num_moments, u32 *year, u32 *month,
                u32 *day, u32 *hour, u32 *minute, u32 *second, u32 *optimization, u32 *handle, u32 *err)
{
    FILE *fp = fopen(filename, "wb");
    if (!fp) { fail(err, E_CANNOT_OPEN, "Cannot create file ", filename); return; }
    fclose(fp);
    bmd2file *f = newfile(filename, *num_segments, *num_variables, handle, err);
    if (!f) return;
    u32 seed[6] = { *year, *month, *day, *hour, *minute, *second };
    memcpy(f->seed, seed, sizeof seed);
    f->writing = 1;
    f->opt = *optimization;
    (void)num_moments; /* moments are counted as frames are written */
    for (u32 i = 0; i < f->nseg; i++) kvset(&f->seg[i], "NAME", ""); /* NAME is required, and first */
    for (u32 i = 0; i < f->nvar; i++) kvset(&f->var[i], "NAME", "");
}

void bmd2open(const char *filename, u32 *optimization, u32 *handle, u32 *err)
{
    FILE *fp = fopen(filename, "rb");
    if (!fp) { fail(err, E_CANNOT_OPEN, "Cannot open file ", filename); return; }
    char magic[4];
    u32 head[3];
    (void)optimization; /* the whole file is held in memory, so every mode reads alike */
    if (fread(magic, 1, 4, fp) != 4 || memcmp(magic, "BMD2", 4) || fread(head, 4, 3, fp) != 3) {
        fclose(fp);
        fail(err, E_INVALID_FILE, "Not a BMD2 file: ", filename);
        return;
    }
    bmd2file *f = newfile(filename, head[0], head[1], handle, err);
    if (!f) { fclose(fp); return; }
    f->opt = head[2];
    int ok = fread(f->seed, 4, 6, fp) == 6 && getlist(fp, &f->meta);
    for (u32 i = 0; ok && i < f->nseg; i++) ok = getlist(fp, &f->seg[i]);
    for (u32 i = 0; ok && i < f->nvar; i++) ok = getlist(fp, &f->var[i]);
    ok = ok && fread(&f->nmom, 4, 1, fp) == 1;
    if (ok) {
        f->t = malloc((f->nmom ? f->nmom : 1) * sizeof(double));
        f->d = malloc((f->nmom * framesize(f) + 1) * sizeof(float));
        for (u32 m = 0; ok && m < f->nmom; m++)
            ok = fread(&f->t[m], sizeof(double), 1, fp) == 1 && fread(f->d + m * framesize(f), sizeof(float), framesize(f), fp) == framesize(f);
    }
    fclose(fp);
    if (!ok) { freefile(f); *handle = 0; fail(err, E_INVALID_FILE, "Damaged BMD2 file: ", filename); }
}

void bmd2close(u32 *handle, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (!f) return;
    if (f->writing) save(f, err);
    freefile(f);
}

void bmd2setloglevelthreshold(u32 *level, u32 *err) { loglevel = *level; *err = 0; }
void bmd2getloglevelthreshold(u32 *level) { *level = loglevel; }

void bmd2setindexbase(u32 *base, u32 *err)
{
    if (*base > 1) { fail(err, E_INVALID_PARAMETER, "Invalid index base", 0); return; }
    indexbase = *base;
    *err = 0;
}
void bmd2getindexbase(u32 *base) { *base = indexbase; }

/* Library-wide properties; the access methods and the on-close algorithm have defaults. */
static kvlist *properties(void)
{
    if (!props.n) {
        kvset(&props, "HEADERACCESSMETHOD", "MAPPED");
        kvset(&props, "BLOCKACCESSMETHOD", "MAPPED");
        kvset(&props, "ONCLOSEALGORITHM", "BYVARIABLE");
    }
    return &props;
}

void bmd2setproperty(const char *key, const char *value, u32 *err) { kvset(properties(), key, value); *err = 0; }
void bmd2getproperty(const char *key, u32 *buffer_size, char *value, u32 *err) { *err = 0; kvget(properties(), key, *buffer_size, value, err); }
void bmd2getnumproperties(u32 *num, u32 *err) { *num = properties()->n; *err = 0; }
void bmd2getnthproperty(u32 *index, u32 *key_size, u32 *value_size, char *key, char *value, u32 *err)
{
    *err = 0;
    kvnth(properties(), index, *key_size, *value_size, key, value, err);
}

void bmd2setmetadata(u32 *handle, const char *key, const char *value, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f) kvset(&f->meta, key, value);
}

void bmd2getmetadata(u32 *handle, const char *key, u32 *buffer_size, char *value, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f) kvget(&f->meta, key, *buffer_size, value, err);
}

void bmd2getnummetadata(u32 *handle, u32 *num, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f) *num = f->meta.n;
}

void bmd2getnthmetadata(u32 *handle, u32 *index, u32 *key_size, u32 *value_size, char *key, char *value, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f) kvnth(&f->meta, index, *key_size, *value_size, key, value, err);
}

/* The calendar parts of the seed moment plus a number of days, to the nearest second. */
static void moment(bmd2file *f, double days, u32 *y, u32 *mo, u32 *d, u32 *h, u32 *mi, u32 *s)
{
    struct tm tm = { 0 };
    tm.tm_year = f->seed[0] - 1900; tm.tm_mon = f->seed[1] - 1; tm.tm_mday = f->seed[2];
    tm.tm_hour = f->seed[3]; tm.tm_min = f->seed[4]; tm.tm_sec = f->seed[5];
    time_t t = timegm(&tm) + (time_t)(days * 86400.0 + (days < 0 ? -0.5 : 0.5));
    gmtime_r(&t, &tm);
    *y = tm.tm_year + 1900; *mo = tm.tm_mon + 1; *d = tm.tm_mday; *h = tm.tm_hour; *mi = tm.tm_min; *s = tm.tm_sec;
}

void bmd2getseedmoment(u32 *handle, u32 *buffer_size, u32 *year, u32 *month, u32 *day, u32 *hour, u32 *minute, u32 *second, char *description, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (!f) return;
    char text[32];
    moment(f, 0, year, month, day, hour, minute, second);
    snprintf(text, sizeof text, "%04u-%02u-%02u %02u:%02u:%02u", *year, *month, *day, *hour, *minute, *second);
    out(description, *buffer_size, text);
}

void bmd2getnummoments(u32 *handle, u32 *num, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f) *num = f->nmom;
}

void bmd2getmoments(u32 *handle, double **moments, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f && moments && *moments) memcpy(*moments, f->t, f->nmom * sizeof(double));
}

static int momentindex(bmd2file *f, u32 *index, u32 *m, u32 *err)
{
    *m = *index - indexbase;
    if (*m >= f->nmom) return fail(err, E_INVALID_MOMENT, "Invalid moment index", 0);
    return 1;
}

void bmd2getnthmoment(u32 *handle, u32 *index, u32 *buffer_size, u32 *year, u32 *month, u32 *day, u32 *hour, u32 *minute, u32 *second,
                      double *elapsed_days, char *description, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    u32 m;
    char text[32];
    if (!f || !momentindex(f, index, &m, err)) return;
    *elapsed_days = f->t[m];
    moment(f, f->t[m], year, month, day, hour, minute, second);
    snprintf(text, sizeof text, "%04u-%02u-%02u %02u:%02u:%02u", *year, *month, *day, *hour, *minute, *second);
    out(description, *buffer_size, text);
}

void bmd2getnumsegments(u32 *handle, u32 *num, u32 *err) { bmd2file *f = getfile(handle, err); if (f) *num = f->nseg; }
void bmd2getnumvariables(u32 *handle, u32 *num, u32 *err) { bmd2file *f = getfile(handle, err); if (f) *num = f->nvar; }
void bmd2isoptimized(u32 *handle, u32 *optimized, u32 *err) { bmd2file *f = getfile(handle, err); if (f) *optimized = f->opt != 0; }

static void indexbyname(u32 *handle, int isvar, const char *name, u32 *index, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (!f) return;
    for (u32 i = 0; i < (isvar ? f->nvar : f->nseg); i++) {
        kvlist *l = isvar ? &f->var[i] : &f->seg[i];
        int k = kvfind(l, "NAME");
        if (k >= 0 && !strcmp(l->v[k], name)) { *index = i + indexbase; return; }
    }
    fail(err, E_KEY_NOT_FOUND, "Name not found: ", name);
}

static kvlist *itemof(u32 *handle, int isvar, u32 *index, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    return f ? item(f, isvar, index, err) : NULL;
}

void bmd2getsegindexbyname(u32 *handle, const char *name, u32 *index, u32 *err) { indexbyname(handle, 0, name, index, err); }
void bmd2getvarindexbyname(u32 *handle, const char *name, u32 *index, u32 *err) { indexbyname(handle, 1, name, index, err); }

void bmd2setsegmentmetadata(u32 *handle, u32 *index, const char *key, const char *value, u32 *err)
{
    kvlist *l = itemof(handle, 0, index, err);
    if (l) kvset(l, key, value);
}

void bmd2setvariablemetadata(u32 *handle, u32 *index, const char *key, const char *value, u32 *err)
{
    kvlist *l = itemof(handle, 1, index, err);
    if (l) kvset(l, key, value);
}

void bmd2getsegmentmetadata(u32 *handle, u32 *index, u32 *buffer_size, const char *key, char *value, u32 *err)
{
    kvlist *l = itemof(handle, 0, index, err);
    if (l) kvget(l, key, *buffer_size, value, err);
}

void bmd2getvariablemetadata(u32 *handle, u32 *index, u32 *buffer_size, const char *key, char *value, u32 *err)
{
    kvlist *l = itemof(handle, 1, index, err);
    if (l) kvget(l, key, *buffer_size, value, err);
}

void bmd2getnumsegmentmetadata(u32 *handle, u32 *index, u32 *num, u32 *err)
{
    kvlist *l = itemof(handle, 0, index, err);
    if (l) *num = l->n;
}

void bmd2getnumvariablemetadata(u32 *handle, u32 *index, u32 *num, u32 *err)
{
    kvlist *l = itemof(handle, 1, index, err);
    if (l) *num = l->n;
}

void bmd2getnthsegmentmetadata(u32 *handle, u32 *index, u32 *nth, u32 *key_size, u32 *value_size, char *key, char *value, u32 *err)
{
    kvlist *l = itemof(handle, 0, index, err);
    if (l) kvnth(l, nth, *key_size, *value_size, key, value, err);
}

void bmd2getnthvariablemetadata(u32 *handle, u32 *index, u32 *nth, u32 *key_size, u32 *value_size, char *key, char *value, u32 *err)
{
    kvlist *l = itemof(handle, 1, index, err);
    if (l) kvnth(l, nth, *key_size, *value_size, key, value, err);
}

void bmd2beginframes(u32 *handle, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f && !f->writing) fail(err, E_INVALID_MODE, "File is not open for writing", 0);
    if (f) f->progress = 0;
}

/* A frame is one moment's data, laid out [variable][segment]. */
void bmd2setnextframe(u32 *handle, double *days, float *data, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (!f) return;
    if (!f->writing) { fail(err, E_INVALID_MODE, "File is not open for writing", 0); return; }
    if (f->nmom && *days <= f->t[f->nmom - 1]) { fail(err, E_INVALID_MOMENT, "Moments must be written in ascending order", 0); return; }
    f->t = realloc(f->t, (f->nmom + 1) * sizeof(double));
    f->d = realloc(f->d, ((f->nmom + 1) * framesize(f) + 1) * sizeof(float));
    f->t[f->nmom] = *days;
    memcpy(f->d + f->nmom++ * framesize(f), data, framesize(f) * sizeof(float));
}

/* The data are kept in memory and laid out on close, so there is nothing left to optimize. */
void bmd2endframes(u32 *handle, u32 *err) { bmd2file *f = getfile(handle, err); if (f) f->progress = 100; }
void bmd2canceloptimization(u32 *handle, u32 *err) { bmd2file *f = getfile(handle, err); if (f) f->progress = 100; }
void bmd2getprogress(u32 *handle, u32 *progress, u32 *err) { bmd2file *f = getfile(handle, err); if (f) *progress = f->progress; }

void bmd2getdataattime(u32 *handle, u32 *index, double *days, float *data, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    u32 m;
    if (!f || !momentindex(f, index, &m, err)) return;
    *days = f->t[m];
    memcpy(data, f->d + m * framesize(f), framesize(f) * sizeof(float));
}

void bmd2getdataovertime(u32 *handle, u32 *segment, u32 *variable, double *x, float *y, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (!f || !item(f, 0, segment, err) || !item(f, 1, variable, err)) return;
    size_t at = (size_t)(*variable - indexbase) * f->nseg + (*segment - indexbase);
    for (u32 m = 0; m < f->nmom; m++) { x[m] = f->t[m]; y[m] = f->d[m * framesize(f) + at]; }
}

/* The variable at one moment along the segments whose metadata match the filter ("KEY=VALUE", or empty for all),
   x being each segment's value of the domain key. */
void bmd2getdataoversegment(u32 *handle, u32 *variable, u32 *index, const char *domain_key, const char *filter, float *x, float *y,
                            u32 *num_matching, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    u32 m;
    if (!f || !item(f, 1, variable, err) || !momentindex(f, index, &m, err)) return;
    const char *eq = strchr(filter, '=');
    *num_matching = 0;
    for (u32 s = 0; s < f->nseg; s++) {
        kvlist *l = &f->seg[s];
        int k = kvfind(l, domain_key);
        if (k < 0) { fail(err, E_KEY_NOT_FOUND, "Key not found: ", domain_key); return; }
        if (*filter) {
            if (!eq) { fail(err, 0x20E, "Invalid filter: ", filter); return; }
            char key[256];
            snprintf(key, sizeof key, "%.*s", (int)(eq - filter), filter);
            int j = kvfind(l, key);
            if (j < 0 || strcmp(l->v[j], eq + 1)) continue;
        }
        x[*num_matching] = (float)atof(l->v[k]);
        y[(*num_matching)++] = f->d[m * framesize(f) + (size_t)(*variable - indexbase) * f->nseg + s];
    }
}

static void minmax(bmd2file *f, u32 var, long seg, float *min, float *max)
{
    int first = 1;
    for (u32 m = 0; m < f->nmom; m++)
        for (u32 s = 0; s < f->nseg; s++) {
            if (seg >= 0 && s != (u32)seg) continue;
            float v = f->d[m * framesize(f) + (size_t)var * f->nseg + s];
            if (first || v < *min) *min = v;
            if (first || v > *max) *max = v;
            first = 0;
        }
}

void bmd2getminmaxforvariable(u32 *handle, u32 *variable, float *min, float *max, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f && item(f, 1, variable, err)) minmax(f, *variable - indexbase, -1, min, max);
}

void bmd2getminmaxforsegvar(u32 *handle, u32 *segment, u32 *variable, float *min, float *max, u32 *err)
{
    bmd2file *f = getfile(handle, err);
    if (f && item(f, 0, segment, err) && item(f, 1, variable, err)) minmax(f, *variable - indexbase, *segment - indexbase, min, max);
}
