#!/usr/bin/env bash
# Starts an FTP server (Debian's vsftpd) on 127.0.0.1:21 for the product manager's export to the
# web site: user "standin", password "standin" (the ftpUsr/ftpPwd settings), files under that
# user's home folder (FTP_ROOT, default /srv/standin-ftp). Run as root. Stop: pkill -x vsftpd
set -euo pipefail
root=${FTP_ROOT:-/srv/standin-ftp}
id standin >/dev/null 2>&1 || useradd -d "$root" -s /usr/sbin/nologin standin
echo standin:standin | chpasswd
# The web site's upload folder (WebSiteFrm's ftpRootDir) is there already, as on the site.
mkdir -p "$root/mpcs/Files/ProductFile" /var/run/vsftpd/empty
chown -R standin "$root"
grep -qx /usr/sbin/nologin /etc/shells || echo /usr/sbin/nologin >>/etc/shells
conf=$(mktemp)
cat >"$conf" <<CONF
listen=YES
listen_address=127.0.0.1
listen_port=21
anonymous_enable=NO
local_enable=YES
write_enable=YES
local_umask=022
chroot_local_user=YES
allow_writeable_chroot=YES
pasv_enable=YES
pasv_address=127.0.0.1
pasv_min_port=40000
pasv_max_port=40100
seccomp_sandbox=NO
secure_chroot_dir=/var/run/vsftpd/empty
pam_service_name=vsftpd
background=YES
CONF
pkill -x vsftpd 2>/dev/null || true
sleep 0.5
vsftpd "$conf"
for i in $(seq 20); do (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && break; sleep 0.5; done
echo "FTP server on 127.0.0.1:21 (user standin, files in $root)"
