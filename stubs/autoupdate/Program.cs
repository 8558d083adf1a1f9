// Stand-in for the online updater (autoupdate.exe) that the product manager starts: there is no
// update server to ask, so it ends at once, leaving the program as it is.
static class AutoUpdate
{
    static int Main() => 0;
}
