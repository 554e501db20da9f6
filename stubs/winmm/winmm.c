/* Stands in for winmm.dll (Windows multimedia): PlaySoundA, which the programs call to start and
   stop the ring and dial tones (miroZa frmCMS StartTone/StopTone). No sound is played here; the call
   reports success as winmm does. Built as libwinmm.so next to the program, where Mono looks for
   "winmm.dll". */
int PlaySoundA(const char *name, void *module, unsigned int flags)
{
    (void)name; (void)module; (void)flags;
    return 1;
}
