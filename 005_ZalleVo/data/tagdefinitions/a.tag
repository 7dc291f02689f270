#Link
href,string,The address the link goes to
title,string,Text shown as the link's tooltip
target,string#_blank#_self#_parent#_top,Where the linked page opens
name,string,The name of an anchor
