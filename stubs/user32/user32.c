/*
 * Stand-in for user32.dll (a Windows API library that Mono lacks): only GetForegroundWindow, which
 * BeTaClassLibrary01.BeTaDatenEingabe02 compares with the handle it noted on activation to show the
 * scanner status. There is no Windows desktop here, so every call returns the same fixed handle.
 * Built by gcc as libuser32.so (user32.targets); BeTaClassLibrary01.dll.config maps user32.dll to it.
 */
void *GetForegroundWindow(void)
{
    return (void *)1;
}
