' Stand-in for the DevExpress WinForms controls (no registry serves them); called members only.
