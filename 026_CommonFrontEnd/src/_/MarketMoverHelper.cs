using Packets;
using System.Collections.Concurrent;

namespace 슥
{
}
