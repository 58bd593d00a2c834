/* Stand-in for the acquisition unit's driver, "Zenraro Control Driver.dll": no unit can be had here.
   It keeps one unit's status and loops the unit's own signal generator into channels A and B.
   Build: gcc -shared -fPIC -o "Zenraro Control Driver.dll" zenraro_driver.c -lm */
#include <math.h>
#include <stdint.h>
#include <string.h>

#pragma pack(push, 1)
/* ZENRARO_ACQUIRE of ZenraRo.vb, up to the last field read here */
typedef struct {
    uint16_t AcquireMode, AcquisitionMode, Acquirer, TransferChans;
    double AMaxScale, AMinScale, BMaxScale, BMinScale;
    uint16_t AProbe, BProbe, ACoupling, BCoupling, ABandwidth, BBandwidth;
    uint32_t TriggerSource;
    double TriggerAmplitude, ATriggerAmplitude, BTriggerAmplitude;
    uint16_t TriggerFilter;
    uint8_t TrigSlope;
    double TriggerHoldoff;
    uint8_t DigPatternRqd;
    uint32_t DigPattern;
    double ExtTrigThreshold, DigInputThreshold, StartTime, StopTime, SampleInterval;
    uint16_t Port;
    int16_t NumDivisions, NumSeqFrames;
    int32_t NumBuffers;
    double SigGenFreq, SigGenAmp, SigGenOffset;
    uint16_t SigGenWaveform, SigGenSweep, SigGenFunc;
    double SigGenFreq2, SigGenPhase;
} ZENRARO_ACQUIRE;
#pragma pack(pop)

enum { c_init, c_acquire, c_replay, c_check, c_update, c_close, c_idle, c_function, c_get_frame, c_finish };
enum { acq_single, acq_auto, acq_triggered, acq_stop };
enum { c_runtime_closed, c_closed, c_open };
enum { trig_chan_a, trig_chan_b };
#define max_samples 16384

static uint16_t status = c_runtime_closed;
static int armed, captured;

static float clip(double v, double min, double max)
{
    return (float)(v < min ? min : v > max ? max : v);
}

/* Fills A and B; returns 0 when a triggered capture finds no trigger. */
static int capture(const ZENRARO_ACQUIRE *acq, double start, double stop, int samples, double *t0, double *dt,
    uint32_t *num_samples, float *a, uint32_t a_space, float *b)
{
    double amp = acq->SigGenAmp, off = acq->SigGenOffset, w = 2 * M_PI * acq->SigGenFreq;
    double shift = acq->SigGenPhase * M_PI / 180, phi = 0;
    int n = samples, i;
    if (acq->TriggerSource <= trig_chan_b && fabs(acq->TriggerAmplitude - off) < amp)
        phi = asin((acq->TriggerAmplitude - off) / amp) - (acq->TriggerSource == trig_chan_b ? shift : 0);
    else if (acq->AcquireMode == acq_triggered)
        return 0;
    if (n > max_samples) n = max_samples;
    if (n > (int)(a_space / sizeof(float))) n = a_space / sizeof(float);
    *t0 = start;
    *dt = (stop - start) / n;
    *num_samples = n;
    for (i = 0; i < n; i++) {
        double t = start + i * *dt;
        a[i] = clip(off + amp * sin(w * t + phi), acq->AMinScale, acq->AMaxScale);
        b[i] = clip(off + amp * sin(w * t + phi + shift), acq->BMinScale, acq->BMaxScale);
    }
    return 1;
}

void ZenraroControlDriver(int unit, uint16_t command, double start, double stop, int samples, int frame,
    ZENRARO_ACQUIRE *acq, uint8_t *got, double *t0, double *dt, uint32_t *num_samples, uint32_t *num_frames,
    float *a, uint32_t a_space, float *b, uint32_t b_space, uint16_t *dig, uint32_t dig_space,
    uint16_t *cau_status, void *error_out)
{
    *got = 0;
    if (acq->AcquireMode == acq_stop)
        armed = 0;
    else if (command == c_acquire && status == c_open)
        armed = 1;
    switch (command) {
    case c_init: status = c_open; captured = 0; break;
    case c_close: status = c_closed; break;
    case c_finish: status = c_runtime_closed; break;
    case c_function: *num_frames = captured ? acq->NumSeqFrames : 0; break;
    case c_check:
        if (armed && capture(acq, start, stop, samples, t0, dt, num_samples, a, a_space, b)) {
            *got = 1;
            captured = 1;
            if (acq->AcquireMode == acq_single) armed = 0;
        }
        break;
    }
    *cau_status = status;
}

/* The stand-in unit loops back: the parameter is the result and the sent bytes come back. */
void ZenraroFunction(int unit, uint16_t function_command, double parameter, const uint8_t *send, uint32_t send_space,
    double *result, uint8_t *received, uint32_t received_space, void *error_out)
{
    *result = parameter;
    memcpy(received, send, send_space < received_space ? send_space : received_space);
}
