/* Stand-in for the terminal's native reader driver OBReadLib.dll (loaded as libOBReadLib.so): there
 * is no laser driver here, so the read-twice mode answers success. */
int OBRSetReadTwiceMode(int mode)
{
    (void)mode;
    return 0;
}
