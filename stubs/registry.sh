#!/bin/sh
# Stand-in for the Windows registry's sound events: gives Mono's registry of the current user
# (folders under ~/.mono/registry/CurrentUser, one folder a key, in lower case) the keys that
# SystemSounds.getSystemSounds reads. Existing values are overwritten; nothing else is touched.
root="$HOME/.mono/registry/CurrentUser/appevents"

key() { # key <folder> <default value>
    mkdir -p "$root/$1"
    printf '<values><value name="" type="string">%s</value></values>\n' "$2" > "$root/$1/values.xml"
}

key schemes/apps/.default Windows
for event in systemasterisk:Asterisk systemexclamation:Exclamation systemhand:"Critical Stop" \
             systemquestion:Question notification.default:Notification; do
    key "schemes/apps/.default/${event%%:*}" ""
    key "eventlabels/${event%%:*}" "${event#*:}"
done
key schemes/apps/explorer "File Explorer"
key schemes/apps/explorer/navigating ""
key eventlabels/navigating "Start Navigation"
