/* Stand-in for Winmm.dll's PlaySound, the sound device the program calls through
   Common/SafeNativeMethods.vb. It accepts every call and plays nothing. */

/* Returns 1 (TRUE), as the real function does when the sound was played. */
int PlaySound(const void *data, void *hMod, unsigned dwFlags)
{
    (void)data;
    (void)hMod;
    (void)dwFlags;
    return 1;
}
