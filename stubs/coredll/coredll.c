/* Stand-in for coredll.dll, the Windows CE system library, with only the functions that
 * frmSuDoku calls. There is no device here: the device id is never read, the backlight is
 * not touched and no other program is started. Mono loads it as libcoredll.so next to the exe. */
#include <stdio.h>
#include <stdint.h>

/* Asks the device for its id: there is none here, so the call fails and buf is left as it is. */
int KernelIoControl(int dwIoControlCode, void *lpInBuf, int nInBufSize,
                    unsigned char *buf, int nOutBufSize, int *lpBytesReturned)
{
    return 0;
}

/* Holds a device at a power state: the request is only counted, and its number is the handle. */
static intptr_t requests;

void *SetPowerRequirement(const char *pvDevice, int DeviceState, int DeviceFlags,
                          void *pvSystemState, int StateFlags)
{
    return (void *)++requests;
}

int ReleasePowerRequirement(void *handle)
{
    return handle != 0;
}

/* Starts a program on the device: here the request is written to standard error, nothing is
 * started and the call fails. */
int CreateProcess(const char *pszImageName, const char *pszCmdLine, void *psaProcess,
                  void *psaThread, int fInheritHandles, int fdwCreate, void *pvEnvironment,
                  void *pszCurDir, void *psiStartInfo, void *pProcInfo)
{
    fprintf(stderr, "CreateProcess: %s %s\n", pszImageName ? pszImageName : "",
            pszCmdLine ? pszCmdLine : "");
    fflush(stderr);
    return 0;
}
