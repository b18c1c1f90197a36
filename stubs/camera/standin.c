/* Stand-in for the 3D camera's package-measuring library. There is no camera here: the frames are
 * drawn from scene.txt in the working directory, one line "length width height left top right
 * bottom" (mm, then the box's pixel rectangle), and a package result measures that box. */
#include "PercipioPackageMeasure.h"
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>
#include <unistd.h>

#define WIDTH 640
#define HEIGHT 480
#define MAX_PROPS 256
#define MAX_PROP_BYTES 64
/* The device keeps its properties across starts of the program: here, in the working folder. */
#define STORE_FILE "standin-properties.bin"

typedef struct { int id, len; unsigned char bytes[MAX_PROP_BYTES]; } Property;

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Property props[MAX_PROPS];
static int prop_count;
static TYAppData_CallBack data_cb;
static TYAppEvent_CallBack event_cb;
static void *data_user, *event_user;
static pthread_t worker;
static volatile int running, calc_requested, bg_remaining;
static int last_status;
static char last_error[256];

static int fail(int status, const char *msg)
{
    pthread_mutex_lock(&lock);
    last_status = status;
    snprintf(last_error, sizeof last_error, "%s", msg);
    pthread_mutex_unlock(&lock);
    return status;
}

static Property *find(int id)
{
    for (int i = 0; i < prop_count; i++)
        if (props[i].id == id) return &props[i];
    return NULL;
}

/* What the device answers for a property nobody has written. */
static int device_default(int id, unsigned char *out)
{
    CvResolution res = { WIDTH, HEIGHT };
    CvRect whole = { 0, 0, WIDTH, HEIGHT };
    int32_t v;
    switch (id) {
    case PM_IMAGE_COLOR_RESOLUTION: case PM_IMAGE_REG_RESOLUTION:
        memcpy(out, &res, sizeof res); return sizeof res;
    case I_PROPERTY_arry_POINT_CLOUD_ROI: case I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI: case PM_ROI_RECT_BG_AREA:
        memcpy(out, &whole, sizeof whole); return sizeof whole;
    case I_PROPERTY_int32_BGG_NUM: v = 3; break;
    case I_PROPERTY_enum_WORK_MODE: v = CONTINUE_FAST; break;
    default: return 0;
    }
    memcpy(out, &v, sizeof v);
    return sizeof v;
}

int TYAppReadProperty(int prop_id, void *buff, int buflen, int *pfilled)
{
    unsigned char value[MAX_PROP_BYTES] = { 0 };
    if (buff == NULL || buflen <= 0) return fail(-2, "read property: no buffer");
    pthread_mutex_lock(&lock);
    Property *p = find(prop_id);
    int len = p ? p->len : device_default(prop_id, value);
    if (p) memcpy(value, p->bytes, p->len);
    pthread_mutex_unlock(&lock);
    if (len == 0 || len > buflen) len = buflen > MAX_PROP_BYTES ? MAX_PROP_BYTES : buflen;
    memset(buff, 0, buflen);
    memcpy(buff, value, len);
    if (pfilled) *pfilled = len;
    return 0;
}

int TYAppWriteProperty(int prop_id, const void *buff, int buflen)
{
    if (buff == NULL || buflen <= 0 || buflen > MAX_PROP_BYTES) return fail(-2, "write property: bad buffer");
    pthread_mutex_lock(&lock);
    Property *p = find(prop_id);
    if (!p && prop_count < MAX_PROPS) {
        p = &props[prop_count++];
        p->id = prop_id;
    }
    if (p) {
        p->len = buflen;
        memcpy(p->bytes, buff, buflen);
        FILE *f = fopen(STORE_FILE, "wb");
        if (f) {
            fwrite(props, sizeof(Property), prop_count, f);
            fclose(f);
        }
    }
    pthread_mutex_unlock(&lock);
    return p ? 0 : fail(-3, "write property: store full");
}

static int read_int(int id)
{
    int32_t v = 0;
    TYAppReadProperty(id, &v, sizeof v, NULL);
    return v;
}

static CvRect read_rect(int id)
{
    CvRect r;
    TYAppReadProperty(id, &r, sizeof r, NULL);
    return r;
}

typedef struct { int present; float length, width, height; int left, top, right, bottom; } Scene;

static Scene read_scene(void)
{
    Scene s = { 0 };
    FILE *f = fopen("scene.txt", "r");
    if (f) {
        s.present = fscanf(f, "%f %f %f %d %d %d %d", &s.length, &s.width, &s.height,
                           &s.left, &s.top, &s.right, &s.bottom) == 7;
        fclose(f);
    }
    return s;
}

static void put32(unsigned char *p, uint32_t v) { p[0] = v; p[1] = v >> 8; p[2] = v >> 16; p[3] = v >> 24; }

/* A 24-bit BMP of the scene: the background, the box, and a bar that moves with each frame. */
static unsigned char *draw_bmp(const Scene *s, int type, unsigned frame, int *size)
{
    int row = WIDTH * 3, data = row * HEIGHT;
    *size = 54 + data;
    unsigned char *bmp = calloc(1, *size), *px = bmp + 54;
    bmp[0] = 'B'; bmp[1] = 'M'; put32(bmp + 2, *size); put32(bmp + 10, 54); put32(bmp + 14, 40);
    put32(bmp + 18, WIDTH); put32(bmp + 22, HEIGHT); bmp[26] = 1; bmp[28] = 24; put32(bmp + 34, data);
    int bar = (frame * 8) % WIDTH;
    for (int y = 0; y < HEIGHT; y++) {
        unsigned char *line = px + (HEIGHT - 1 - y) * row; /* bottom-up rows */
        for (int x = 0; x < WIDTH; x++) {
            unsigned char r, g, b;
            int inbox = s->present && x >= s->left && x < s->right && y >= s->top && y < s->bottom;
            if (type == IMAGE_TYPE_COLOR) {
                r = inbox ? 181 : 200; g = inbox ? 137 : 200; b = inbox ? 84 : 205;
            } else {
                r = g = b = inbox ? 230 : (unsigned char)(60 + y / 8);
            }
            if (x >= bar && x < bar + 4) { r = 255; g = b = 0; }
            line[x * 3] = b; line[x * 3 + 1] = g; line[x * 3 + 2] = r;
        }
    }
    return bmp;
}

static void send_image(int type, int format, const Scene *s, unsigned frame)
{
    int size;
    unsigned char *bmp = draw_bmp(s, type, frame, &size);
    unsigned char *block = malloc(sizeof(ImageHeader) + size);
    ImageHeader h = { { type }, WIDTH, HEIGHT, size, (uint8_t)format, 0 };
    memcpy(block, &h, sizeof h);
    memcpy(block + sizeof h, bmp, size);
    if (data_cb) data_cb(block, block + sizeof h, data_user);
    free(block);
    free(bmp);
}

static void send_result(const Scene *s)
{
    PackageInfo pm;
    memset(&pm, 0, sizeof pm);
    pm.blk.dataType = IMAGE_TYPE_PACKAGE;
    if (s->present) {
        CvRect safe = read_rect(I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI);
        float corners[8] = { s->left, s->top, s->right, s->top, s->right, s->bottom, s->left, s->bottom };
        pm.type = 1;
        pm.sizeX = s->length; pm.sizeY = s->width; pm.sizeZ = s->height;
        memcpy(pm.pixelPoints, corners, sizeof corners);
        memcpy(pm.pixelPointsRGB, corners, sizeof corners);
        pm.distanceLeft = s->left - safe.x;
        pm.distanceTop = s->top - safe.y;
        pm.distanceRight = safe.x + safe.w - s->right;
        pm.distanceBottom = safe.y + safe.h - s->bottom;
    }
    if (data_cb) data_cb(&pm, &pm, data_user);
}

static uint32_t crc_table[256];

static uint32_t crc(uint32_t c, const unsigned char *p, size_t n)
{
    if (!crc_table[1])
        for (uint32_t i = 0; i < 256; i++) {
            uint32_t k = i;
            for (int j = 0; j < 8; j++) k = k & 1 ? 0xEDB88320u ^ (k >> 1) : k >> 1;
            crc_table[i] = k;
        }
    c = ~c;
    while (n--) c = crc_table[(c ^ *p++) & 0xFF] ^ (c >> 8);
    return ~c;
}

static void put_be32(unsigned char *p, uint32_t v) { p[0] = v >> 24; p[1] = v >> 16; p[2] = v >> 8; p[3] = v; }

static void write_chunk(FILE *f, const char *type, const unsigned char *data, uint32_t n)
{
    unsigned char head[8];
    put_be32(head, n);
    memcpy(head + 4, type, 4);
    fwrite(head, 1, 8, f);
    fwrite(data, 1, n, f);
    uint32_t c = crc(crc(0, (const unsigned char *)type, 4), data, n);
    put_be32(head, c);
    fwrite(head, 1, 4, f);
}

/* backgroundMask.png: an 8-bit grey PNG, white over the background ROI, black elsewhere, its
 * pixel data in stored (uncompressed) deflate blocks. */
static void write_mask(void)
{
    CvRect bg = read_rect(PM_ROI_RECT_BG_AREA);
    size_t raw_len = (size_t)(WIDTH + 1) * HEIGHT, blocks = (raw_len + 65534) / 65535;
    unsigned char *raw = calloc(1, raw_len), *z = malloc(2 + raw_len + blocks * 5 + 4), *q = z;
    for (int y = 0; y < HEIGHT; y++)
        for (int x = 0; x < WIDTH; x++)
            raw[(size_t)y * (WIDTH + 1) + 1 + x] =
                x >= bg.x && x < bg.x + bg.w && y >= bg.y && y < bg.y + bg.h ? 255 : 0;
    *q++ = 0x78; *q++ = 0x01;
    uint32_t a = 1, b = 0;
    for (size_t off = 0; off < raw_len; off += 65535) {
        size_t n = raw_len - off < 65535 ? raw_len - off : 65535;
        *q++ = off + n == raw_len;
        *q++ = n; *q++ = n >> 8; *q++ = ~n; *q++ = ~n >> 8;
        memcpy(q, raw + off, n);
        q += n;
    }
    for (size_t i = 0; i < raw_len; i++) { a = (a + raw[i]) % 65521; b = (b + a) % 65521; }
    put_be32(q, b << 16 | a);
    q += 4;
    unsigned char ihdr[13] = { 0 };
    put_be32(ihdr, WIDTH); put_be32(ihdr + 4, HEIGHT); ihdr[8] = 8; ihdr[9] = 0;
    FILE *f = fopen("backgroundMask.png", "wb");
    if (f) {
        fwrite("\x89PNG\r\n\x1a\n", 1, 8, f);
        write_chunk(f, "IHDR", ihdr, 13);
        write_chunk(f, "IDAT", z, q - z);
        write_chunk(f, "IEND", NULL, 0);
        fclose(f);
    }
    free(raw);
    free(z);
}

static void send_bg_event(int left)
{
    static int uid;
    XData x = { 0, 0, EVENT_TARGET_RESET_BG_IMAGE, ++uid, sizeof(int32_t) };
    int32_t payload = left;
    if (event_cb) event_cb(&x, &payload, event_user);
}

static void *stream(void *arg)
{
    (void)arg;
    unsigned frame = 0;
    time_t last_result = time(NULL);
    while (running) {
        Scene s = read_scene();
        if (read_int(I_PROPERTY_bool_GRAB_DEPTH) & 0xFF) send_image(IMAGE_TYPE_DEPTH, MAT_FORMAT_GRAY, &s, frame);
        if (read_int(I_PROPERTY_bool_GRAB_COLOR) & 0xFF) send_image(IMAGE_TYPE_COLOR, MAT_FORMAT_YUV422, &s, frame);
        if (read_int(I_PROPERTY_bool_GRAB_SETUPPER) & 0xFF) send_image(IMAGE_TYPE_SETUPPER, MAT_FORMAT_GRAY, &s, frame);
        int continuous = (read_int(I_PROPERTY_bool_GRAB_PM) & 0xFF) && !(read_int(I_PROPERTY_bool_TRIGGER_MODE) & 0xFF);
        if (calc_requested || (continuous && time(NULL) - last_result >= 1)) {
            calc_requested = 0;
            last_result = time(NULL);
            send_result(&s);
        }
        if (bg_remaining > 0) {
            if (--bg_remaining == 0) write_mask();
            send_bg_event(bg_remaining);
        }
        frame++;
        usleep(200 * 1000);
    }
    return NULL;
}

int TYAppInit(int argc, char **argv)
{
    (void)argc;
    (void)argv;
    pthread_mutex_lock(&lock);
    FILE *f = fopen(STORE_FILE, "rb");
    if (f) {
        prop_count = fread(props, sizeof(Property), MAX_PROPS, f);
        fclose(f);
    }
    pthread_mutex_unlock(&lock);
    return 0;
}

int TYAppDeinit(void) { return TYAppStop(); }

int TYAppSetDataCallback(TYAppData_CallBack callback, void *user_data)
{
    data_cb = callback;
    data_user = user_data;
    return 0;
}

int TYAppSetEventCallback(TYAppEvent_CallBack callback, void *user_data)
{
    event_cb = callback;
    event_user = user_data;
    return 0;
}

int TYAppStart(void)
{
    if (running) return fail(-4, "start: the stream is already running");
    running = 1;
    calc_requested = bg_remaining = 0;
    if (pthread_create(&worker, NULL, stream, NULL) != 0) {
        running = 0;
        return fail(-5, "start: no thread for the stream");
    }
    return 0;
}

int TYAppStop(void)
{
    if (!running) return 0;
    running = 0;
    if (!pthread_equal(worker, pthread_self())) pthread_join(worker, NULL);
    return 0;
}

/* The next frame carries one package result. */
int TYAppCalcOnce(void)
{
    if (!running) return fail(-6, "calc once: the stream is not running");
    calc_requested = 1;
    return 0;
}

int TYAppWriteCmd(int cmd_id)
{
    if (cmd_id != I_CMD_RESET_BG_IMAGE) return fail(-7, "write cmd: unknown command");
    if (!running) return fail(-6, "write cmd: the stream is not running");
    bg_remaining = read_int(I_PROPERTY_int32_BGG_NUM);
    return 0;
}

void TYAppLastError(int *pStatus, char *pMsg, int size)
{
    pthread_mutex_lock(&lock);
    if (pStatus) *pStatus = last_status;
    if (pMsg && size > 0) snprintf(pMsg, size, "%s", last_error);
    pthread_mutex_unlock(&lock);
}
