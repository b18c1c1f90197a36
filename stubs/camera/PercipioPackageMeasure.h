/* Stand-in for the 3D camera's package-measuring library: its types, ids and entry points as
 * DllCsharpDemo uses them (PackageMeasureTypes.cs mirrors these layouts). */
#ifndef PERCIPIO_PACKAGE_MEASURE_H
#define PERCIPIO_PACKAGE_MEASURE_H

#include <stdint.h>

enum { IMAGE_TYPE_DEPTH = 0x01, IMAGE_TYPE_COLOR = 0x02, IMAGE_TYPE_SETUPPER = 0x04, IMAGE_TYPE_PACKAGE = 0x10 };
enum { MAT_FORMAT_GRAY = 0, MAT_FORMAT_YUV422 = 3 };
enum { EVENT_TARGET_RESET_BG_IMAGE = 1 };
enum { I_CMD_RESET_BG_IMAGE = 1 };
enum { SINGLE_MT = 1, CONTINUE_FAST = 2 };

#define I_PROPERTY_bool_GRAB_DEPTH             0x10000101
#define I_PROPERTY_bool_GRAB_COLOR             0x10000102
#define I_PROPERTY_bool_GRAB_PM                0x10000103
#define I_PROPERTY_bool_GRAB_SETUPPER          0x10000105
#define I_PROPERTY_enum_WORK_MODE              0x20000102
#define I_PROPERTY_bool_TRIGGER_MODE           0x20010108
#define I_PROPERTY_int32_BGG_NUM               0x30040102
#define I_PROPERTY_arry_POINT_CLOUD_ROI        0x30040107 /* PM_ROI_RECT */
#define I_PROPERTY_arry_POINT_CLOUD_DETECT_ROI 0x30040108 /* PM_ROI_RECT_SAFE_ZONE */
#define PM_ROI_RECT_BG_AREA                    0x3004010C
#define PM_IMAGE_COLOR_RESOLUTION              0x20010201
#define PM_IMAGE_REG_RESOLUTION                0x20010202

typedef struct { int32_t dataType; } BlockHeader;

typedef struct {
    BlockHeader blk;
    int32_t width, height, size;
    uint8_t format, pixelType;
} ImageHeader;

typedef struct {
    BlockHeader blk;
    int32_t type;
    float sizeX, sizeY, sizeZ;
    float pixelPoints[8];
    float pixelPointsRGB[8];
    float distanceLeft, distanceTop, distanceRight, distanceBottom;
} PackageInfo;

typedef struct { int32_t error_id, action_id, target_id, uid, length; } XData;
typedef struct { int32_t x, y, w, h; } CvRect;
typedef struct { int32_t hResolution, vResolution; } CvResolution;

typedef void (*TYAppData_CallBack)(void *head, void *data, void *user_data);
typedef void (*TYAppEvent_CallBack)(void *head, void *data, void *user_data);

int TYAppInit(int argc, char **argv);
int TYAppDeinit(void);
int TYAppSetDataCallback(TYAppData_CallBack callback, void *user_data);
int TYAppSetEventCallback(TYAppEvent_CallBack callback, void *user_data);
int TYAppStart(void);
int TYAppStop(void);
int TYAppCalcOnce(void);
int TYAppReadProperty(int prop_id, void *buff, int buflen, int *pfilled);
int TYAppWriteProperty(int prop_id, const void *buff, int buflen);
int TYAppWriteCmd(int cmd_id);
void TYAppLastError(int *pStatus, char *pMsg, int size);

#endif
