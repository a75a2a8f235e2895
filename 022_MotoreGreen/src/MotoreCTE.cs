// The namespace of the CTE engine that four files of this part name in a using line; none of its types is used here.
namespace MotoreCTE
{
}
