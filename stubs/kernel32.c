/* Stand-in for the Windows kernel32.dll, built as libkernel32.so so that Mono finds it.
   Only GetModuleHandleA, which InFaceMaxtoCode declares: no Windows module is loaded here,
   so it finds none and returns 0 (a null handle). */
int GetModuleHandleA(const char *lpModuleName)
{
    (void)lpModuleName;
    return 0;
}
