#Table
width,string,Width in pixels or percent
border,number,Border width in pixels
cellpadding,number,Space inside each cell
cellspacing,number,Space between cells
align,string#left#center#right,Alignment of the table
