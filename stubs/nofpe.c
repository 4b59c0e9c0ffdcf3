/* Stand-in for gfortran's trap setting: Debian's xfoil traps floating-point exceptions and dies on
   every viscous run; preloaded, this keeps the traps off. */
void _gfortran_set_fpe(int m) {}
