/* Stand-in for kernel32.dll (built as libkernel32.so): no Windows module is loaded here,
   so GetModuleHandleA finds none and returns 0. */
int GetModuleHandleA(const char *lpModuleName)
{
    return 0;
}
