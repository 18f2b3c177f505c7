namespace ObdeRo.BLL
{
}
