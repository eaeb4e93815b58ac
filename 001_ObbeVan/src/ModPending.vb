' Declarations that ObbeVan needs to compile before the issue that fills them is done.
' Each block names its issue; the issue moves its members out of this file into their real
' module with their real bodies. When the last is done this file is gone.

' ===== Pending forms, each under its issue =====
