Option Strict On
Option Explicit On

Imports Simulation_Package


Namespace Simulation_Package

End Namespace
