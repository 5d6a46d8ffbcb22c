
namespace 슥
{
}
