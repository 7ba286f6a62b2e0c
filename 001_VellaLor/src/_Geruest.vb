' TEMPORARY SCAFFOLD, NOT PART OF THE PROGRAM. Each section is replaced by the real code of its
' issue and then deleted; the file goes when it is empty.




