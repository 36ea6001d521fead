/* Stand-in for the Windows user32.dll functions that ScreensConfigurationDetector declares;
   Mono looks for libuser32.so next to the exe. One monitor; DPI calls succeed and do nothing. */
#include <stdint.h>

intptr_t GetSystemMetrics(intptr_t index) { return index == 80 ? 1 : 0; } /* SM_CMONITORS */
int SetProcessDpiAwarenessContext(intptr_t value) { (void)value; return 1; }
int SetProcessDpiAware(void) { return 1; }
