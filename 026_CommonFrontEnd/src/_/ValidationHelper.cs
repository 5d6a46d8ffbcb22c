using Packets;

namespace 슥
{
}
