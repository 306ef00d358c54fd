/* Stand-in for the terminal's aygshell.dll (loaded as libaygshell.so): there is no taskbar or
 * input-panel button to hide here, so SHFullScreen answers success. */
int SHFullScreen(void *hwnd, int state)
{
    (void)hwnd;
    (void)state;
    return 1;
}
