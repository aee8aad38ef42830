// The namespace that CreateSchedules.cs imports. No part of the program declares anything in it,
// and the add-in uses nothing from it.
namespace LanviVia
{
}
