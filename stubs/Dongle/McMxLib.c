/*
 * Stand-in for the licence dongle library McMxLib32.dll / McMxLib64.dll (USB dongle reader): the
 * two functions LicenzaMx calls. There is no dongle on this machine: none is found (FindDongle
 * answers 0, which LicenzaMx treats as "not found") and nothing is read. The licence check stays
 * in force.
 */
short FindDongle(short appId, short *number, short *port)
{
    (void)appId;
    *number = 0;
    *port = 0;
    return 0;
}

short ReadData(int *dataIn, short number, short port)
{
    (void)dataIn;
    (void)number;
    (void)port;
    return 0;
}
