Option Strict On
Option Explicit On

Namespace Simulation_Package

End Namespace
