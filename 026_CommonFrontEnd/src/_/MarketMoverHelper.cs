using System.Collections.Concurrent;

namespace 슥
{
}
