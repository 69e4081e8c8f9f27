/* Stand-in for the Windows dwmapi.dll call behind IsAeroEnabled. It reports desktop composition
 * on, as every Windows since 8 does. Built as libdwmapi.so, the name Mono looks up for
 * Lib "dwmapi". */
int DwmIsCompositionEnabled(int *pfEnabled)
{
    *pfEnabled = 1;
    return 0; /* S_OK */
}
