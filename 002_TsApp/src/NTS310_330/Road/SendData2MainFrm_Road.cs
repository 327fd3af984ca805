/*
 * Callback type that takes a single string and returns nothing.
 */
using System;

namespace NTS310_330.Road
{
    public delegate void SendData2MainFrm_Road(String data);
}
