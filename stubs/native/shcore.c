/* Stand-in for the Windows shcore.dll function that ScreensConfigurationDetector declares;
   Mono looks for libshcore.so next to the exe. It succeeds (S_OK) and does nothing. */
int SetProcessDpiAwareness(int value) { (void)value; return 0; }
